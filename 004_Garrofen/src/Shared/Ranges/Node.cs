/*
 * One step in a chain of booking-table entries, holding its period, the running price of the
 * chain, the entry itself, the nodes that follow and a chosen CheapestNode. Dispose walks both
 * links recursively and then nulls them, so a repeated Dispose does nothing, as when CheapestNode
 * is also a child.
 */
using System;
using System.Collections.Generic;

namespace Garrofen.Shared.Ranges
{
    public class Node : IDisposable
    {
        public Node()
        {
            Children = new List<Node>();
        }

        public Node CheapestNode { get; set; }

        public DateTime From { get; set; }

        public DateTime Until { get; set; }

        public decimal Price { get; set; }

        public List<Node> Children { get; private set; }

        public BoekTabel Table { get; set; }

        public void Dispose()
        {
            if (CheapestNode != null)
            {
                CheapestNode.Dispose();
            }

            if (Children != null)
            {
                foreach (var child in Children)
                {
                    child.Dispose();
                }
            }

            Children = null;
            CheapestNode = null;
        }
    }
}
