/*
 * Builds a tree of every chain of booking-table entries that begins at a start moment. Each entry
 * starts exactly where the previous one ends and ends no later than an end moment, and each node
 * carries its chain's summed price, filled depth-first with an explicit stack.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Garrofen.Shared.Ranges
{
    public class RangeHelper
    {
        public static Node CreateNode(List<BoekTabel> table, DateTime start, DateTime end)
        {
            var tree = new Node();
            // The root holds no entry. Setting Until to start makes the entries whose Datum equals
            // start its children, with price 0 as the base of every sum.
            tree.Until = start;
            tree.Price = 0;
            FillNode(tree, table, end);
            return tree;
        }

        private static void FillNode(Node node, List<BoekTabel> table, DateTime end)
        {
            var nodeStack = new Stack<Node>();
            nodeStack.Push(node);
            while (nodeStack.Any())
            {
                var thisNode = nodeStack.Pop();
                foreach (var tabel in table)
                {
                    if (tabel.Datum == thisNode.Until && tabel.EindDatum <= end)
                    {
                        var childNode = new Node
                        {
                            From = tabel.Datum,
                            Until = tabel.EindDatum,
                            Price = thisNode.Price + tabel.Prijs,
                            Table = tabel
                        };
                        thisNode.Children.Add(childNode);
                    }
                }

                foreach (var childNode in thisNode.Children)
                {
                    nodeStack.Push(childNode);
                }
            }
        }
    }
}
