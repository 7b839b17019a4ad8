/*
 * Carries one row of a message-thread list: subject, thread type, last responder, message count,
 * last change, read and archived flags, and optional business type, object and thread IDs.
 */
using Garrofen.Data.Models;
using System;

namespace Garrofen.Business.Messaging.Services
{
    public class GarrofenMessageThreadListView
    {
        public string Subject { get; set; }
        public GarrofenMessageThreadType GarrofenMessageThreadType { get; set; }
        public string LastReactionBy { get; set; }
        public int MessageCount { get; set; }
        public DateTime? LastChange { get; set; }

        public bool IsRead { get; set; }

        public BusinessType? BusinessType { get; set; }

        public int? ObjectID { get; set; }

        public int? ID { get; set; }

        public bool Archived { get; set; }
    }
}
