/*
 * Holds one advertisement record as mutable fields behind plain get/set properties, with no
 * validation or logic of its own. The advertiser and the image are referred to only by integer
 * IDs, and both dates are nullable, so an advertisement can exist with no start or end bound at
 * all. Callers either build it empty and fill in properties one by one, or pass every value at
 * once to the full constructor.
 */
using System;

namespace DotNetCore.BannerManagement.Domain
{
    
    
    public class pelrodor_Advertisement
    {
        private bool activeField;

        private int advertiserIDField;

        private string alternateTextField;

        /// <summary>
        /// Null when no end date is set; nothing here compares it with the start date or checks
        /// their order.
        /// </summary>
        private System.Nullable<System.DateTime> endDateField;

        private int iDField;

        private int imageIDField;

        private string nameField;

        private System.Nullable<System.DateTime> startDateField;

        private string uRLField;

        /// <summary>
        /// Leaves every field at its default: Active is false, all three IDs are 0, and the strings
        /// and both dates are null.
        /// </summary>
        public pelrodor_Advertisement()
        {
        }

        /// <summary>
        /// Parameters run in alphabetical order; advertiserID, iD and imageID are all int, so
        /// passing them in the wrong positions still compiles and silently stores mixed-up IDs.
        /// </summary>
        public pelrodor_Advertisement(bool active, int advertiserID, string alternateText, System.Nullable<System.DateTime> endDate, int iD, int imageID, string name, System.Nullable<System.DateTime> startDate, string uRL)
        {
            this.activeField = active;
            this.advertiserIDField = advertiserID;
            this.alternateTextField = alternateText;
            this.endDateField = endDate;
            this.iDField = iD;
            this.imageIDField = imageID;
            this.nameField = name;
            this.startDateField = startDate;
            this.uRLField = uRL;
        }

        public bool Active
        {
            get
            {
                return this.activeField;
            }
            set
            {
                this.activeField = value;
            }
        }

        /// <summary>
        /// Only a number; nothing here ties it to an existing pelrodor_Advertiser, so a default 0
        /// may just mean it was never set.
        /// </summary>
        public int AdvertiserID
        {
            get
            {
                return this.advertiserIDField;
            }
            set
            {
                this.advertiserIDField = value;
            }
        }

        public string AlternateText
        {
            get
            {
                return this.alternateTextField;
            }
            set
            {
                this.alternateTextField = value;
            }
        }

        public System.Nullable<System.DateTime> EndDate
        {
            get
            {
                return this.endDateField;
            }
            set
            {
                this.endDateField = value;
            }
        }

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

        public int ImageID
        {
            get
            {
                return this.imageIDField;
            }
            set
            {
                this.imageIDField = value;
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

        /// <summary>
        /// Reads and writes startDateField, but callers reach it under the name startDate, in
        /// exactly this casing.
        /// </summary>
        public DateTime? startDate
        {
            get
            {
                return this.startDateField;
            }
            set
            {
                this.startDateField = value;
            }
        }

        public string URL
        {
            get
            {
                return this.uRLField;
            }
            set
            {
                this.uRLField = value;
            }
        }
    }
}
