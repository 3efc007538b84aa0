/*
 * Converts the current row of an image result into a new pelrodor_Image.
 * pelrodor_ImageRepository.GetAllFromdnc_Image hands it to Find together with the selection
 * factory for the list query. Each of the six columns is looked up by name and copied only when it
 * is not NULL.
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
	internal class GetAllFromdnc_ImageFactory : IDomainObjectFactory<pelrodor_Image>
	{
		#region IDomainObjectFactory Members
		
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
				// Height and Width are read with GetDecimal, so these columns must hold decimal
				// values, because the typed getter does not convert integer or floating-point
				// columns.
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
				// The blob is fetched through GetValue and then cast. A value that is not a byte
				// array makes the cast throw.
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
