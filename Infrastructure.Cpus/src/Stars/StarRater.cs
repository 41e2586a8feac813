/*
 * Rates CPU models from the star rating lists that are active when the rater is built. The
 * constructor asks the reader for names, parses each stream into a list, keeps the active ones and
 * sorts them by start date, newest first. RateCpu then walks that order and returns the first
 * non-zero rating, so newer lists override older ones for the same model. A null reader leaves no
 * lists, and every CPU then rates 0.
 */
using System.Collections.Generic;
using System.IO;
using Infrastructure.Logging;
using Infrastructure.Logging.Loggers;

namespace Infrastructure.Cpus.Stars
{
    public class StarRater : IStarRater
    {
        private class StarRatingListComparer : IComparer<StarRatingList>
        {
            /// <summary>
            /// Arguments are reversed, so a list starting in March sorts before one starting in
            /// January.
            /// </summary>
            public int Compare(StarRatingList x, StarRatingList y)
            {
                return y.StartDate.CompareTo(x.StartDate);
            }
        }

        /// <summary>
        /// The constructor logs through this default, since Log can only be replaced after
        /// construction.
        /// </summary>
        private ILogger _log = new NullLogger();
        public ILogger Log { get { return _log; } set { _log = value; } }

        private readonly StarRatingList[] _lists;

        public StarRater(IStarRatingReader reader, IStarRatingParser parser)
        {
            if (reader == null)
            {
                _lists = new StarRatingList[0];
                return;
            }

            var lists = LoadStarRatings(reader, parser);
            var activeLists = new List<StarRatingList>();

            foreach (var list in lists)
            {
                // Activity is checked once here; a list that later expires or starts stays as
                // sorted now.
                if (list.IsActive)
                {
                    activeLists.Add(list);
                    Log.Debug("Active star rating list: {0}", list.Name);
                }
                else
                {
                    Log.Debug("Inactive star rating list: {0}", list.Name);
                }
            }

            activeLists.Sort(new StarRatingListComparer());
            _lists = activeLists.ToArray();
        }

        public int RateCpu(ICpuModel cpu)
        {
            foreach (var list in _lists)
            {
                var rating = list.GetRating(cpu.Brand, cpu.Name);

                // A stored rating of 0 counts as missing, so lookup falls through to older lists.
                if (rating != 0)
                {
                    return rating;
                }
            }

            return 0;
        }

        private static List<StarRatingList> LoadStarRatings(IStarRatingReader starRatingReader, IStarRatingParser starRatingParser)
        {
            var lists = new List<StarRatingList>();
            // Names are processed in the reader's order; any read or parse exception ends
            // construction.
            var names = starRatingReader.ListNames();

            foreach (var name in names)
            {
                var fileStream = starRatingReader.Read(name);
                var list = starRatingParser.Parse(fileStream);
                // A null list from the parser is skipped.
                if (list == null)
                {
                    continue;
                }

                // The file name without its extension becomes the list name, and that name appears
                // in the log messages.
                list.Name = Path.GetFileNameWithoutExtension(name);
                lists.Add(list);
            }

            return lists;
        }
    }
}
