/*
 * Pairs an integer ID with a name for an advertiser; both values are stored as given and never
 * checked.
 */
namespace DotNetCore.BannerManagement.Domain
{
    
    
    public class pelrodor_Advertiser
    {
        private int iDField;

        private string nameField;

        /// <summary>
        /// Leaves ID at 0 and Name null until the properties are set.
        /// </summary>
        public pelrodor_Advertiser()
        {
        }

        public pelrodor_Advertiser(int iD, string name)
        {
            this.iDField = iD;
            this.nameField = name;
        }

        /// <summary>
        /// Any link to pelrodor_Advertisement.AdvertiserID rests only on the two numbers being
        /// equal.
        /// </summary>
        public int ID
        {
            get
            {
                return this.iDField;
            }
            set
            {
                this.iDField = value;
            }
        }

        public string Name
        {
            get
            {
                return this.nameField;
            }
            set
            {
                this.nameField = value;
            }
        }
    }
}
