/*
 * Point-of-sale wrapper whose constructor always creates a Source child.
 */
using System.Xml.Serialization;

namespace SmartHotelClasses.Classes.Dto
{
	public class POS
	{
		public POS()
		{
			Source = new Source();
		}

		public Source Source { get; set; }
	}
}
