/*
 * Records one click-through event as an advertisement's integer ID plus a timestamp, with no
 * checks on either value.
 */
namespace DotNetCore.BannerManagement.Domain
{
    
    
    public class pelrodor_ClickThrough
    {
        private int advertisementIDField;

        private System.DateTime clickThroughField;

        /// <summary>
        /// Leaves AdvertisementID at 0 and ClickThrough at DateTime.MinValue, since the timestamp
        /// here is not nullable.
        /// </summary>
        public pelrodor_ClickThrough()
        {
        }

        public pelrodor_ClickThrough(int advertisementID, System.DateTime clickThrough)
        {
            this.advertisementIDField = advertisementID;
            // The DateTime is stored as given, with whatever Kind it carries; no conversion to UTC
            // or local time happens here.
            this.clickThroughField = clickThrough;
        }

        public int AdvertisementID
        {
            get
            {
                return this.advertisementIDField;
            }
            set
            {
                this.advertisementIDField = value;
            }
        }

        public System.DateTime ClickThrough
        {
            get
            {
                return this.clickThroughField;
            }
            set
            {
                this.clickThroughField = value;
            }
        }
    }
}
