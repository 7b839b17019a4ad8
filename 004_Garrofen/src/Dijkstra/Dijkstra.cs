/*
 * Holds a graph whose nodes are keyed by DateTime and whose connections carry Range weights, and
 * answers shape checks on it.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;

namespace Dijkstra
{
    [DebuggerDisplay("Graph ({_nodes.Count} nodes)")]
    public class Graph
    {
        internal IDictionary<DateTime, Node> Nodes { get; private set; }
        /// <summary>
        /// The most recently added node, which HasBrokenPath uses.
        /// </summary>
        private Node _lastNode;

        public Graph()
        {
            this.Nodes = new Dictionary<DateTime, Node>();
        }

        public void AddNode(DateTime name)
        {
            var node = new Node(name);
            // Dictionary.Add throws on a duplicate DateTime, so each moment can be added only
            // once.
            this.Nodes.Add(name, node);
            _lastNode = node;
        }

        public void AddConnection(DateTime fromNode, DateTime toNode, Garrofen.Shared.Range distance, bool twoWay)
        {
            // The indexer throws KeyNotFoundException unless both endpoints were added first.
            this.Nodes[fromNode].AddConnection(this.Nodes[toNode], distance, twoWay);
        }

        /// <summary>
        /// True when no node has more than one connection; an empty graph gives true.
        /// </summary>
        public bool HasOnlyOnePath()
        {
            foreach (var node in this.Nodes)
            {
                if (node.Value.Connections.Count() > 1)
                {
                    return false;
                }
            }

            return true;
        }
        public bool HasBrokenPath()
        {
            // The result is true only if no node is the last-added node and none has any
            // connection.
            var isBroken = true;
            foreach (var node in this.Nodes)
            {
                if (_lastNode == node.Value || node.Value.Connections.Any())
                {
                    isBroken = false;
                }
            }
            return isBroken;
        }
    }


	/// <summary>
	/// An edge to a target node with its Range weight, fixed at construction.
	/// </summary>
	[DebuggerDisplay("-> {Target.Name} ({Distance})")]
	internal class NodeConnection
	{
		internal Node Target { get; private set; }

		internal Garrofen.Shared.Range Distance { get; private set; }

		internal NodeConnection(Node target, Garrofen.Shared.Range distance)
		{
			this.Target = target;
			this.Distance = distance;
		}
	}
}
