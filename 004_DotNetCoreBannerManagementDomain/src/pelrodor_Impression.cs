/*
 * Records one display of an advertisement as its integer ID and the moment it was shown; it has
 * the same shape as pelrodor_ClickThrough but is a separate type.
 */
namespace DotNetCore.BannerManagement.Domain
{
    
    
    public class pelrodor_Impression
    {
        private int advertisementIDField;

        private System.DateTime impressionField;

        /// <summary>
        /// Leaves AdvertisementID at 0 and Impression at DateTime.MinValue.
        /// </summary>
        public pelrodor_Impression()
        {
        }

        public pelrodor_Impression(int advertisementID, System.DateTime impression)
        {
            this.advertisementIDField = advertisementID;
            this.impressionField = impression;
        }

        /// <summary>
        /// Not checked against any pelrodor_Advertisement.ID; a 0 here may mean it was never set.
        /// </summary>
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

        public System.DateTime Impression
        {
            get
            {
                return this.impressionField;
            }
            set
            {
                this.impressionField = value;
            }
        }
    }
}
