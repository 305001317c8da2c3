/*
 * Substring2 is a forgiving Substring. A null string stays null, and a start outside the string
 * gives an empty string. A length that runs past the end is cut back to the remaining characters.
 */
namespace Client.Extensions
{
   public static class StringExtensions
   {

      public static string Substring2(this string str, int start, int length = int.MaxValue)
      {
         if (str == null)
         {
            return null;
         }

         if (start < 0 || start >= str.Length)
         {
            return string.Empty;
         }

         if (length >= str.Length - start)
         {
            return str.Substring(start);
         }

         return str.Substring(start, length);
      }

   }
}
