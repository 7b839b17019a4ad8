using System;
using System.Collections.Generic;
using System.Diagnostics;

namespace Dijkstra
{
    /// <summary>
    /// A date in the graph with the one-way (or, when asked, two-way) connections that leave it.
    /// </summary>
    [DebuggerDisplay("{Name}")]
    internal class Node
    {
        private readonly List<NodeConnection> _connections = new List<NodeConnection>();

        internal Node(DateTime name)
        {
            Name = name;
        }

        internal DateTime Name { get; private set; }

        internal IEnumerable<NodeConnection> Connections => _connections;

        internal void AddConnection(Node target, Garrofen.Shared.Range distance, bool twoWay)
        {
            _connections.Add(new NodeConnection(target, distance));
            if (twoWay)
                target._connections.Add(new NodeConnection(this, distance));
        }
    }
}
