using System;

namespace license_library.standard.Utils
{
    public static class Log
    {
        private static object Locker = new object();
    
        /// <summary>
        /// The file name carries only the day, so each write appends to that day's file, each record
        /// ending in a line break.
        /// </summary>
        public static void WriteError(String Content)
        {
            lock(Locker)
            {
                var t = DateTime.Now;
                // Month and day are not zero-padded, so 2024-1-11 and 2024-11-1 both give
                // "2024111".
                var convertido = t.Year.ToString() + t.Month.ToString() + t.Day.ToString();
                System.IO.File.AppendAllText(@"error_" + convertido, convertido + Content + Environment.NewLine);

            }
        }        
    }
}
