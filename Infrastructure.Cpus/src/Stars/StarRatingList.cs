/*
 * Holds star ratings by brand and model for a date range. AddRating fills a brand-to-model map,
 * and GetRating reads it, returning 0 when a rating is missing. IsActive compares the current
 * local time with the start and end dates. Items flattens the map into records sorted by a fixed
 * brand order and then by model name.
 */
using System;
using System.Collections.Generic;

namespace Infrastructure.Cpus.Stars
{
    public class StarRatingList
    {
        /// <summary>
        /// Brand maps to a model-name dictionary with default, case-sensitive string keys.
        /// </summary>
        private readonly Dictionary<Brand, IDictionary<string, int>> _ratings =
            new Dictionary<Brand, IDictionary<string, int>>();

        public DateTime StartDate { get; private set; }
        public DateTime EndDate { get; private set; }
        public string Name { get; set; }

        public StarRatingList(DateTime startDate, DateTime endDate)
        {
            StartDate = startDate;
            EndDate = endDate;
        }

        public bool IsActive
        {
            get
            {
                // Both bounds are inclusive, but dates parsed at midnight make the end day itself
                // inactive: with EndDate 2010-06-30 00:00, a call at 09:00 that day returns false.
                return DateTime.Now >= StartDate && DateTime.Now <= EndDate;
            }
        }

        public void AddRating(Brand family, string model, int rating)
        {
            // A repeated brand and model overwrites, so the last row in the file wins.
            var models = _ratings.ContainsKey(family) ? _ratings[family] : new Dictionary<string, int>();
            models[model] = rating;
            _ratings[family] = models;
        }

        /// <summary>
        /// Returns 0 when the brand or the model is absent; callers treat 0 as no rating.
        /// </summary>
        public int GetRating(Brand family, string model)
        {
            if (_ratings.ContainsKey(family))
            {
                var models = _ratings[family];

                if (models.ContainsKey(model))
                {
                    return models[model];
                }
            }

            return 0;
        }

        /// <summary>
        /// Flat record used only for the output of Items.
        /// </summary>
        public class StarRating
        {
            public Brand Brand { get; set; }
            public string Model { get; set; }
            public int Rating { get; set; }
        }

        public StarRating[] Items()
        {
            var items = new List<StarRating>();

            foreach (var family in _ratings.Keys)
            {
                var models = _ratings[family];

                foreach (var model in models.Keys)
                {
                    var rating = models[model];
                    items.Add(new StarRating {Brand = family, Model = model, Rating = rating});
                }
            }

            items.Sort(new StarRatingComparer());

            return items.ToArray();
        }

        private class StarRatingComparer : IComparer<StarRating>
        {
            /// <summary>
            /// A lower index sorts first; each Brand member appears once.
            /// </summary>
            readonly IList<Brand> _brandOrder = new[]
            {
                Brand.CoreI7Extreme,
                Brand.CoreI7,
                Brand.CoreI5,
                Brand.CoreI3,
                Brand.Core2Extreme,
                Brand.Core2Quad,
                Brand.Core2Duo,
                Brand.Core2Solo,
                Brand.Pentium,
                Brand.Celeron,
                Brand.Atom,
                Brand.None
            };
            
            public int Compare(StarRating x, StarRating y)
            {
                // Nulls sort after all non-null items.
                if (x == null && y == null)
                {
                    return 0;
                }

                if (x == null)
                {
                    return 1;
                }

                if (y == null)
                {
                    return -1;
                }

                if (x.Brand == y.Brand)
                {
                    // Same brand: model names use culture-aware string comparison, e.g. "T4200"
                    // before "T4300".
                    return x.Model.CompareTo(y.Model);
                }

                var xIndex = _brandOrder.IndexOf(x.Brand);
                var yIndex = _brandOrder.IndexOf(y.Brand);

                // Different brands never compare equal; the one earlier in _brandOrder comes
                // first.
                if (xIndex < yIndex)
                {
                    return -1;
                }

                return 1;
            }
        }
    }
}
