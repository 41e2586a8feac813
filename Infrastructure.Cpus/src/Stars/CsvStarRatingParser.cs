/*
 * Reads a star rating CSV into a StarRatingList. The first non-blank line must hold the start and
 * end dates; every later line is a brand, model and rating row added to that list. Blank lines and
 * short rows are skipped, while bad dates raise StarRatingFileInvalidException. The stream is
 * closed when parsing ends, whether it succeeds or throws.
 */
using System;
using System.IO;

namespace Infrastructure.Cpus.Stars
{
    public class CsvStarRatingParser : IStarRatingParser
    {
        public StarRatingList Parse(Stream stream)
        {
            // Stays null until the header line is read, so a stream with only blank lines yields
            // null.
            StarRatingList list = null;

            try
            {
                var reader = new StreamReader(stream);

                var start = true;

                while (!reader.EndOfStream)
                {
                    var line = reader.ReadLine();

                    if (line == null || line == string.Empty)
                    {
                        continue;
                    }
                    
                    // Header example: "2010-01-01,2010-06-30" gives the start and end dates;
                    // fields after the second are ignored.
                    if (start)
                    {
                        var parts = line.Split(new[] {","}, StringSplitOptions.None);

                        if (parts.Length < 2)
                        {
                            throw new StarRatingFileInvalidException("Start/end dates invalid or not found.");
                        }

                        try
                        {
                            var start_ = ParseDate(parts[0]);
                            var end_ = ParseDate(parts[1]);
                            list = new StarRatingList(start_, end_);
                        }
                        catch (Exception e)
                        {
                            throw new StarRatingFileInvalidException("Start/end dates invalid or not found.", e);
                        }

                        start = false;
                    }
                    else
                    {
                        var parts = line.Split(new[] { "," }, StringSplitOptions.None);
                        // Rows with fewer than three fields are dropped without an error.
                        if (parts.Length < 3)
                        {
                            continue;
                        }

                        // An unknown brand name or a non-numeric rating throws here and is not
                        // wrapped; the model name is kept exactly as written, spaces included.
                        var familyName = (Brand)Enum.Parse(typeof(Brand), parts[0]);
                        var modelName = parts[1];
                        var rating = int.Parse(parts[2]);
                        list.AddRating(familyName, modelName, rating);
                    }
                }
            }
            finally
            {
                // The stream is closed here, so callers must not reuse it after Parse.
                stream.Close();
            }

            return list;
        }

        private static DateTime ParseDate(string dateStr)
        {
            // Expects year-month-day, e.g. "2010-3-15" gives 15 March 2010 at midnight; an
            // out-of-range month or day throws from the DateTime constructor.
            var parts = dateStr.Split(new[] { "-" }, StringSplitOptions.None);

            if (parts.Length != 3)
            {
                throw new StarRatingFileInvalidException("Start/end dates invalid or not found.");
            }

            var year = int.Parse(parts[0]);
            var month = int.Parse(parts[1]);
            var day = int.Parse(parts[2]);

            return new DateTime(year, month, day, 0, 0, 0, 0);
        }
    }
}
