/*
 * Converts the row returned for a single image lookup into a new pelrodor_Image, and
 * pelrodor_ImageRepository.Getdnc_ImageByID passes it to FindOne. The six columns are located by
 * name and copied only when they are not NULL, so a NULL leaves the property as a new object holds
 * it.
 */
using Microsoft.Practices.Repository;
using Microsoft.Practices.EnterpriseLibrary.Data;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using DotNetCore.BannerManagement.Domain;



namespace DotNetCore.BannerManagement.DAL.Domain.pelrodor_ImageRepositoryArtifacts
{
	/// <summary>
	/// This type supports the Framework infrastructure and is not intended to be used directly from your code. This type is used by the pelrodor_ImageReposity type.
	/// </summary>
	internal class Getdnc_ImageByIDFactory : IDomainObjectFactory<pelrodor_Image>
	{
		#region IDomainObjectFactory Members
		
		/// <summary>
		/// Reads the reader's current row without advancing it. GetOrdinal throws if any of the six
		/// column names is missing from the result.
		/// </summary>
		public pelrodor_Image Construct(IDataReader reader)
		{
			pelrodor_Image domain_pelrodor_Image = new pelrodor_Image();
				
			int ordinal_ContentType = reader.GetOrdinal("ContentType");
			if(!reader.IsDBNull(ordinal_ContentType))
			{
				domain_pelrodor_Image.ContentType = reader.GetString(ordinal_ContentType);
			}
							
			int ordinal_Height = reader.GetOrdinal("Height");
			if(!reader.IsDBNull(ordinal_Height))
			{
				domain_pelrodor_Image.Height = reader.GetDecimal(ordinal_Height);
			}
							
			int ordinal_ID = reader.GetOrdinal("ID");
			if(!reader.IsDBNull(ordinal_ID))
			{
				domain_pelrodor_Image.ID = reader.GetInt32(ordinal_ID);
			}
							
			int ordinal_Image = reader.GetOrdinal("Image");
			if(!reader.IsDBNull(ordinal_Image))
			{
				// The whole image content is copied into the entity as a byte array, and the cast
				// fails if the column yields some other type.
				domain_pelrodor_Image.Image = (byte[])reader.GetValue(ordinal_Image);
			}
							
			int ordinal_Name = reader.GetOrdinal("Name");
			if(!reader.IsDBNull(ordinal_Name))
			{
				domain_pelrodor_Image.Name = reader.GetString(ordinal_Name);
			}
							
			int ordinal_Width = reader.GetOrdinal("Width");
			if(!reader.IsDBNull(ordinal_Width))
			{
				domain_pelrodor_Image.Width = reader.GetDecimal(ordinal_Width);
			}

			return domain_pelrodor_Image;
		}
		#endregion
	}
}
