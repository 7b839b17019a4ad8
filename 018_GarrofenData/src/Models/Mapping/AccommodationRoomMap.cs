/*
 * Defines three small mappings that hang off an accommodation: rooms, commission agreements and
 * room features. Each sets a key and table name and one required parent relation, so a room
 * belongs to one accommodation, an agreement to one accommodation, and a feature to one room.
 */
namespace Garrofen.Data.Models.Mapping
{
    using System.Data.Entity.ModelConfiguration;

    public class AccommodationRoomMap : EntityTypeConfiguration<AccommodationRoom>
    {
        public AccommodationRoomMap()
        {
            this.HasKey(t => t.ID);

            this.ToTable("AccommodationRoom");

            this.HasRequired(t => t.Accommodatie1)
                .WithMany(t => t.AccommodationRoom)
                .HasForeignKey(d => d.AccommodatieID);
        }
    }

    /// <summary>
    /// The entity type sits in the Garrofen.Models namespace and is fully qualified here; its table
    /// is named AccommodationCommissionAgreement, with a double s.
    /// </summary>
    public class AccommodationCommisionAgreementMap : EntityTypeConfiguration<Garrofen.Models.AccommodationCommisionAgreement>
    {
        public AccommodationCommisionAgreementMap()
        {
            this.HasKey(t => t.ID);

            this.ToTable("AccommodationCommissionAgreement");

            this.HasRequired(t => t.Accommodation)
                .WithMany(t => t.AccommodationCommisionAgreement)
                .HasForeignKey(d => d.AccommodationID);
        }
    }

    public class AccommodationRoomFeatureMap : EntityTypeConfiguration<AccommodationRoomFeature>
    {
        public AccommodationRoomFeatureMap()
        {
            this.HasKey(t => t.ID);

            this.ToTable("AccommodationRoomFeature");

            // Features attach to a room, not directly to an accommodation, so they reach the
            // accommodation through AccommodationRoom.
            this.HasRequired(t => t.AccommodationRoom)
                .WithMany(t => t.AccommodationRoomFeature)
                .HasForeignKey(d => d.AccommodationRoomID);
        }
    }
}
