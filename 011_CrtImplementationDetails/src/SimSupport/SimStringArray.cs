/*
 * Holds an ordered list of strings copied from a native array of C strings, read back by index.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace SimSupport {
	public class SimStringArray {
	   unsafe public void LoadFrom(sbyte** Strings, Int32 NumStrings)
		{
			int i;

			for (i = 0; i < NumStrings; i++)
			{
				TheStrings.Add(new string(Strings[i]));
			}
		}
		public string Get(int At)
		{
			string Str = null;
			// Out-of-range indexes, negative ones included, return null instead of throwing.
			if (At >= 0 && At < TheStrings.Count)
			{
				Str = TheStrings[At];
			}
			return Str;
		}
				
		private readonly List<String> TheStrings = new List<string>();
	}
}
