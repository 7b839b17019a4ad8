/*
 * Maps ChannelReservationLog rows, each recording a reservation received from a channel alongside
 * the internal reservation it belongs to. Columns are named explicitly, and every log row must
 * reference one Reservering through InternalReservationId.
 */
using System.Data.Entity.ModelConfiguration;

namespace Garrofen.Data.Models.Mapping
{
    public class ChannelReservationLogMap : EntityTypeConfiguration<ChannelReservationLog>
    {
        public ChannelReservationLogMap()
        {
            // Primary Key
            HasKey(t => t.ID);

            // Table & Column Mappings
            ToTable("ChannelReservationLog");
            Property(t => t.ID).HasColumnName("ID");
            Property(t => t.ChannelType).HasColumnName("ChannelType");
            Property(t => t.Source).HasColumnName("Source");
            Property(t => t.ChannelReservationId).HasColumnName("ChannelReservationId");
            // InternalReservationId is the foreign key of the required Reservering relationship
            // below, so a log row cannot be saved without a matching reservation.
            Property(t => t.InternalReservationId).HasColumnName("InternalReservationId");
            Property(t => t.Status).HasColumnName("Status");
            Property(t => t.ReceivedAt).HasColumnName("ReceivedAt");
            Property(t => t.CreationDate).HasColumnName("CreationDate");
            Property(t => t.Start).HasColumnName("Start");
            Property(t => t.End).HasColumnName("End");
            // No maximum length is configured for SerializedChannelReservation or OriginalXml in
            // this mapping, so their size is left to the database column definition.
            Property(t => t.SerializedChannelReservation).HasColumnName("SerializedChannelReservation");
            Property(t => t.OriginalXml).HasColumnName("OriginalXml");

            // Relationships
            this.HasRequired(t => t.Reservering)
                .WithMany(t => t.ChannelReservationLog)
                .HasForeignKey(d => d.InternalReservationId);
        }
    }
}
