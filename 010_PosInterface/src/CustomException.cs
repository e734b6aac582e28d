/*
 * Exception subclass that adds nothing beyond an optional message.
 */
using System;

namespace PosInterface
{
    class CustomException : Exception
    {
        public CustomException() { }
        public CustomException(string Message) : base(Message) { }
    }
}
