/*
 * Compares a supplied key with one process-wide static key, rejecting an empty supplied key
 * outright.
 */
using System;

namespace Eldadex.Field.Labour.Common.Model
{
    public class Auth
    {
        public static String key { get; set; }

        public static Boolean AuthKeyCorrect(String key)
        {
            if (key == String.Empty) { return false; }

            return key == Auth.key;
        }
    }
}
