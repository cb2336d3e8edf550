/*
 * Converts between a long and a short text code written with the 36 symbols 0-9 and a-z, where
 * each position is weighted by a power of 35. Conversion10To60 writes up to nine symbols, starting
 * at weight 35^8. Conversion60To10 reads a code back by adding each symbol's index times its
 * weight, so 35 and "10" map to each other. Each method builds its own symbol table, and they
 * share no state.
 */
using System;
using System.Collections;

namespace licence
{
	internal class Conversion
	{
		public Conversion()
		{
		}
		/// <summary>
		/// Example for 35: weights 35^8 down to 35^2 are larger than the number, so nothing is
		/// written for them. At weight 35 the search stops at i=2, which appends "1" and leaves 0.
		/// At weight 1 the zero branch appends "0", so the result is "10".
		/// </summary>
		public static string Conversion10To60(long number)
		{
			//prevod systémov  pomocou SortedList
			SortedList strZoznamKodov = new SortedList();
			//naplnenie SortedListu znakmi
			strZoznamKodov.Add(0,"0");
			strZoznamKodov.Add(1,"1");
			strZoznamKodov.Add(2,"2");
			strZoznamKodov.Add(3,"3");
			strZoznamKodov.Add(4,"4");
			strZoznamKodov.Add(5,"5");
			strZoznamKodov.Add(6,"6");
			strZoznamKodov.Add(7,"7");
			strZoznamKodov.Add(8,"8");
			strZoznamKodov.Add(9,"9");
			strZoznamKodov.Add(10,"a");
			strZoznamKodov.Add(11,"b");
			strZoznamKodov.Add(12,"c");
			strZoznamKodov.Add(13,"d");
			strZoznamKodov.Add(14,"e");
			strZoznamKodov.Add(15,"f");
			strZoznamKodov.Add(16,"g");
			strZoznamKodov.Add(17,"h");
			strZoznamKodov.Add(18,"i");
			strZoznamKodov.Add(19,"j");
			strZoznamKodov.Add(20,"k");
			strZoznamKodov.Add(21,"l");
			strZoznamKodov.Add(22,"m");
			strZoznamKodov.Add(23,"n");
			strZoznamKodov.Add(24,"o");
			strZoznamKodov.Add(25,"p");
			strZoznamKodov.Add(26,"q");
			strZoznamKodov.Add(27,"r");
			strZoznamKodov.Add(28,"s");
			strZoznamKodov.Add(29,"t");
			strZoznamKodov.Add(30,"u");
			strZoznamKodov.Add(31,"v");
			strZoznamKodov.Add(32,"w");
			strZoznamKodov.Add(33,"x");
			strZoznamKodov.Add(34,"y");
			strZoznamKodov.Add(35,"z");


			string strNewSysNumber="";
			//deklarácia premenných
			int cifra=9;
			long vaha=1;
			long tmp=0;
			// cifra counts down from 9, so each pass uses the weight 35^(cifra-1), and the weight
			// is reset to 1 at the end of the pass.
			for(int x=1;x<10;x++)
			{
				
				//výpočet váhy
				for(int y=1;y<cifra;y++)
				{
					vaha=vaha*35;
					if(cifra==0)
					{
						vaha=1;
					}
				}
				//riešenie hodnoty nula
				if(number==0)
				{
					// Once the remainder reaches 0, every later position adds "0", so an input of
					// 0 returns nine zeros.
					strNewSysNumber=strNewSysNumber+"0";
				}
				if(vaha<=number)
				{
					//zistenie násobku danej váhy
					for(int i=1;;i++)
					{
						// The loop raises i until i*vaha first exceeds the remainder; i-1 is the
						// digit written, and (i-1)*vaha is subtracted.
						tmp=i*vaha;
						if(tmp>number)
						{
							number=number-((i-1)*vaha);
							//pridanie znaku do reťazca
							strNewSysNumber=strNewSysNumber+strZoznamKodov[i-1];
							break;
						}
					}
				}
				vaha=1;
				cifra=cifra-1;
				tmp=0;
			}
			return strNewSysNumber;
		}
		/// <summary>
		/// For a trimmed string of length n, the character at position i adds its table index times
		/// 35^(n-i).
		/// </summary>
		public static long Conversion60To10(string strNumber)
		{
			//prevod systémov  pomocou SortedList
			SortedList strZoznamKodov = new SortedList();
			//naplnenie SortedListu znakmi
			strZoznamKodov.Add(0,"0");
			strZoznamKodov.Add(1,"1");
			strZoznamKodov.Add(2,"2");
			strZoznamKodov.Add(3,"3");
			strZoznamKodov.Add(4,"4");
			strZoznamKodov.Add(5,"5");
			strZoznamKodov.Add(6,"6");
			strZoznamKodov.Add(7,"7");
			strZoznamKodov.Add(8,"8");
			strZoznamKodov.Add(9,"9");
			strZoznamKodov.Add(10,"a");
			strZoznamKodov.Add(11,"b");
			strZoznamKodov.Add(12,"c");
			strZoznamKodov.Add(13,"d");
			strZoznamKodov.Add(14,"e");
			strZoznamKodov.Add(15,"f");
			strZoznamKodov.Add(16,"g");
			strZoznamKodov.Add(17,"h");
			strZoznamKodov.Add(18,"i");
			strZoznamKodov.Add(19,"j");
			strZoznamKodov.Add(20,"k");
			strZoznamKodov.Add(21,"l");
			strZoznamKodov.Add(22,"m");
			strZoznamKodov.Add(23,"n");
			strZoznamKodov.Add(24,"o");
			strZoznamKodov.Add(25,"p");
			strZoznamKodov.Add(26,"q");
			strZoznamKodov.Add(27,"r");
			strZoznamKodov.Add(28,"s");
			strZoznamKodov.Add(29,"t");
			strZoznamKodov.Add(30,"u");
			strZoznamKodov.Add(31,"v");
			strZoznamKodov.Add(32,"w");
			strZoznamKodov.Add(33,"x");
			strZoznamKodov.Add(34,"y");
			strZoznamKodov.Add(35,"z");


			//deklarácia premenných
			string set=strNumber.Trim();
			int dlzka=set.Length;
			long vaha=1;
			long number=0;
			for(int i=1;i<=dlzka;i++)
			{
				//zistenie váhy
				for(int q=1;q<=(dlzka-i);q++)
				{
					vaha=vaha*35;
				}
				// The keys run 0 to 35 in order, so the index of a value equals its key; a
				// character not in the table, such as an upper-case letter, gives -1.
				number=number+(vaha*(strZoznamKodov.IndexOfValue(set[i-1].ToString())));
				vaha=1;
			}
			return number;
		}
	}
}
