/*
 * Adds ThrowWhenInvalid, which throws a FluentValidation ValidationException carrying all errors
 * when a validation result is invalid.
 */
using FluentValidation.Results;
using FluentValidation;

namespace Garrofen.Business.Helpers
{
    internal static class ValidatorExtensions
    {
        public static void ThrowWhenInvalid(this ValidationResult result)
        {
            if (!result.IsValid)
                throw new FluentValidation.ValidationException("Validation failed", result.Errors);
        }
    }
}
