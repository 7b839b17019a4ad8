/*
 * Sends allotment for a date range, with a nightly flag, and sends prices for Boekingstabel rows
 * of one Accommodatie over a date range.
 */
using Garrofen.Data;
using Garrofen.Data.Models;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;

namespace Garrofen.Business.Interfaces.Helpers;

public interface IManageChannelManager
{
    Task SendAllotment(DateTime from, DateTime until, bool isNightly);
    Task SendPricesAsync(List<Boekingstabel> bijTeWerken, Accommodatie accommodatie, DateTime from, DateTime until);
}
