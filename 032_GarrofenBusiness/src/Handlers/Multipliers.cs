/*
 * Bit flags, each a distinct power of two, so multipliers combine with bitwise OR.
 */
using System;
using System.Data.Entity;
using Garrofen.Data.Models;

namespace Garrofen.Business.Handlers
{
    [Flags]
    public enum Multipliers 
    { 
        None = 0,
        accommodation = 1,
        person = 2,
        day = 4,
        reservation = 8,
        amount = 16 
    };
}
