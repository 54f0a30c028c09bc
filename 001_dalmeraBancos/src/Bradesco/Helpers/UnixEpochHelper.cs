/*
 * Converts a DateTime or DateTimeOffset to whole seconds since the Unix epoch, rounded to the
 * nearest second; a DateTime is first wrapped using the offset implied by its Kind.
 */
using System;

namespace dalmera.Bancos.Bradesco.Helpers
{
    public abstract class UnixEpochHelper
    {
        private UnixEpochHelper() { }
        public static DateTime Value { get; } = new DateTime(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc);
        public static long GetSecondsSince(DateTimeOffset time)
            => (long)Math.Round((time - Value).TotalSeconds);
        public static long GetSecondsSince(DateTime time)
            => GetSecondsSince(new DateTimeOffset(time));
    }
}
