using System;
using System.Collections.Generic;
using System.Linq;
using Garrofen.Shared;

namespace Dijkstra
{
    /// <summary>
    /// Cheapest chain of price periods (Ranges) from a start date to every date of a graph.
    /// </summary>
    public class DistanceCalculator
    {
        /// <summary>
        /// Gives every node of the graph the cheapest Range that reaches it from start (start itself
        /// gets an empty Range); a node that cannot be reached gets an empty Range priced
        /// decimal.MaxValue.
        /// </summary>
        public IDictionary<DateTime, Range> CalculateDistances(Graph graph, DateTime start)
        {
            var distances = graph.Nodes.Keys.ToDictionary(k => k, k => new Range { Price = decimal.MaxValue });
            if (!distances.ContainsKey(start))
                return distances;
            distances[start] = new Range();

            var open = new HashSet<DateTime>(graph.Nodes.Keys);
            while (open.Count > 0)
            {
                var current = open.OrderBy(d => distances[d].Price).First();
                open.Remove(current);
                if (distances[current].Price == decimal.MaxValue)
                    break;

                foreach (var connection in graph.Nodes[current].Connections)
                {
                    var candidate = distances[current] + connection.Distance;
                    if (candidate < distances[connection.Target.Name])
                        distances[connection.Target.Name] = candidate;
                }
            }

            return distances;
        }
    }
}
