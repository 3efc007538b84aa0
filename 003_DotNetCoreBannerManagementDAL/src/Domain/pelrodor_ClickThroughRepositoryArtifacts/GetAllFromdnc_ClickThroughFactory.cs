/*
 * Turns one row of the click-through result set into a pelrodor_ClickThrough, reading the
 * AdvertisementID and ClickThrough columns by name. The method never calls Read or Close, so the
 * caller must put the reader on a row and keeps ownership of it.
 */
using System;
using System.Data;
using System.Data.Common;

using Microsoft.Practices.EnterpriseLibrary.Data;
using Microsoft.Practices.Repository;

using DotNetCore.BannerManagement.Domain;

namespace DotNetCore.BannerManagement.DAL.Domain.pelrodor_ClickThroughRepositoryArtifacts
{
    class GetAllFromdnc_ClickThroughFactory : IDomainObjectFactory<pelrodor_ClickThrough>
    {
        public pelrodor_ClickThrough Construct(IDataReader reader)
        {
            pelrodor_ClickThrough pelrodor_ClickThrough = new pelrodor_ClickThrough();

            // GetOrdinal throws when the result set lacks the column, so the procedure's column
            // names must match these strings exactly.
            int advertisementIDColumn = reader.GetOrdinal("AdvertisementID");

            // Columns holding NULL are skipped, so the property keeps the default set by the
            // constructor.
            if (!reader.IsDBNull(advertisementIDColumn))
            {
                pelrodor_ClickThrough.AdvertisementID = reader.GetInt32(advertisementIDColumn);
            }

            int clickThroughColumn = reader.GetOrdinal("ClickThrough");

            if (!reader.IsDBNull(clickThroughColumn))
            {
                pelrodor_ClickThrough.ClickThrough = reader.GetDateTime(clickThroughColumn);
            }

            return pelrodor_ClickThrough;
        }
    }
}
