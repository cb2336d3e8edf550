''' <summary>
''' The reader's text pane: a RichTextBox whose selection can be coloured and highlighted
''' (SelectionColor, SelectionBackColor) while Ctenar moves through the sentences. Mono keeps
''' SelectionBackColor without painting it, so there a highlighted sentence shows as the selection
''' that Ctenar leaves on it.
''' </summary>
Public Class RichTextBoxHS
    Inherits System.Windows.Forms.RichTextBox

    ''' <summary>
    ''' The pages come as Rtf that Mono's RichTextBox wrote (KnihaData reads the texts through
    ''' one). It writes each non-ASCII character as \' and its code in hex without padding, which
    ''' its reader takes as two digits: "ě" (11B) comes back as "B". Codes of three digits from 1
    ''' and of four from 2 to 7 (Czech letters, typographic dashes and quotes) are handed on as
    ''' \uN? instead.
    ''' </summary>
    Public Shadows Property Rtf() As String
        Get
            Return MyBase.Rtf
        End Get
        Set(ByVal value As String)
            MyBase.Rtf = System.Text.RegularExpressions.Regex.Replace(value, "\\'(1[0-9A-F]{2}|[2-7][0-9A-F]{3})", Function(m) "\u" & Convert.ToInt32(m.Groups(1).Value, 16) & "?")
        End Set
    End Property
End Class
