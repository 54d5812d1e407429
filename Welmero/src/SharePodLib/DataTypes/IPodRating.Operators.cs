namespace SharePodLib.DataTypes
{
    public partial class IPodRating
    {
        /// <summary>Compares the stars with a number of stars.</summary>
        public static bool operator >(IPodRating rating, int stars)
        {
            return (rating == null ? 0 : rating.StarRating) > stars;
        }

        public static bool operator <(IPodRating rating, int stars)
        {
            return (rating == null ? 0 : rating.StarRating) < stars;
        }
    }
}
