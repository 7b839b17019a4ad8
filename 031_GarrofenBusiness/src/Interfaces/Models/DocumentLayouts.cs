/*
 * Layout choices for generated documents, split into reservation layouts and letter layouts, each
 * an Id and Name plus its kind enum.
 */
using System.Collections.Generic;


namespace Garrofen.Business.Interfaces.Models
{
    public class DocumentLayouts
    {
        public IEnumerable<ReservationDocumentLayout> ReservationLayouts { get; set; }
        public IEnumerable<LetterDocumentLayout> LetterLayouts { get; set; }
    }

    public class ReservationDocumentLayout
    {
        public int Id { get; set; }
        public string Name { get; set; }
        /// <summary>
        /// NoAttachment exists only on reservation layouts; letter layouts have no such flag.
        /// </summary>
        public bool NoAttachment { get; set; }
        public ReserveringLayoutType ReserveringLayoutType { get; set; }
    }

    public class LetterDocumentLayout
    {
        public int Id { get; set; }
        public string Name { get; set; }
        public LetterLayoutType LetterLayoutType { get; set; }
    }
}
