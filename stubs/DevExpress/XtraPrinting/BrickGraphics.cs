using System.Collections.Generic;

namespace DevExpress.XtraPrinting
{
    // Collects the bricks a link's handlers draw.
    public class BrickGraphics
    {
        public List<Brick> Bricks { get; } = new List<Brick>();
        public Brick DrawBrick(Brick brick) { Bricks.Add(brick); return brick; }
    }
}
