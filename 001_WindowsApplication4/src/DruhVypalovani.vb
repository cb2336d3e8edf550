''Tento enumerator slouzi pridani upravu v dialogu spusteni vypalovani,kde vlastni UI pripravi instanci tohoto enumeratoru

''' <remarks>od cesky anglicke, anglicko-cesky, cesko anglicky v  relaci opakovase za prave 
''' prehravanou anglickou vetou zvuk ceste vety,tak,jak je to v CATu... 
''' </remarks>
Public Enum DruhVypalovani As Integer

    ''tak cz-an je prehravano cz dokud neni concistent ang.veta,pak se prehraje an...takto jako v CATu
    AngCes = 0 ''an--ceska veta  ,na konci an.opakovat mezerou
    ''' <summary>
    ''' Each member has an explicit number, so reordering members keeps each one's value.
    ''' Renumbering them changes what stored integers mean.
    ''' </summary>
    CesAng = 1 '' cz - an,pouze v CATu,opakovat vzdy cz,cz,an,an,cz... , na konci an.opakovat mez vetami
    AngCesAng = 2

End Enum
