/*
 * Holds an Id and a KentekenNr string; ToString returns KentekenNr, and the controller reads only
 * KentekenNr.
 */
namespace CatControlSystems
{
    public class Kenteken
    {
        public int Id { get; set; }
        public string KentekenNr { get; set; }

        public override string ToString()
        {
            return KentekenNr;
        }
    }
}
