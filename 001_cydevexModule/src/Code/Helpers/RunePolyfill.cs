using System.Collections.Generic;

// net48 has no System.Text.Rune: CalendarHelper's folding walks the text by code point, and a
// code point as a string (a surrogate pair kept whole) serves it the same way.
namespace cydevex.Module.Code.Helpers
{
    internal static class RunePolyfill
    {
        public static IEnumerable<string> EnumerateRunes(this string text)
        {
            for (int i = 0; i < text.Length; i++)
            {
                if (char.IsHighSurrogate(text[i]) && i + 1 < text.Length && char.IsLowSurrogate(text[i + 1]))
                {
                    yield return text.Substring(i, 2);
                    i++;
                }
                else
                {
                    yield return text[i].ToString();
                }
            }
        }
    }
}
