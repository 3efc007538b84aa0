/*
 * Carries an image's raw bytes together with its content type, name, ID and dimensions. Height and
 * width are decimal, so fractional sizes are kept as they are; nothing checks that they match the
 * bytes or that the content type describes them.
 */
namespace DotNetCore.BannerManagement.Domain
{
    
    
    public class pelrodor_Image
    {
        private string contentTypeField;

        private decimal heightField;

        private int iDField;

        private byte[] imageField;

        private string nameField;

        private decimal widthField;

        /// <summary>
        /// Leaves ContentType, Name and Image null and Height, Width and ID at 0.
        /// </summary>
        public pelrodor_Image()
        {
        }

        public pelrodor_Image(string contentType, decimal height, int iD, byte[] image, string name, decimal width)
        {
            this.contentTypeField = contentType;
            this.heightField = height;
            this.iDField = iD;
            // Stores the caller's array reference, not a copy, so later writes into that array
            // show up in this image.
            this.imageField = image;
            this.nameField = name;
            this.widthField = width;
        }

        public string ContentType
        {
            get
            {
                return this.contentTypeField;
            }
            set
            {
                this.contentTypeField = value;
            }
        }

        public decimal Height
        {
            get
            {
                return this.heightField;
            }
            set
            {
                this.heightField = value;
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

        /// <summary>
        /// The getter hands out that same array, so a caller writing into it alters the stored
        /// image as well.
        /// </summary>
        public byte[] Image
        {
            get
            {
                return this.imageField;
            }
            set
            {
                this.imageField = value;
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

        public decimal Width
        {
            get
            {
                return this.widthField;
            }
            set
            {
                this.widthField = value;
            }
        }
    }
}
