/*
 * Pairs a form id, held as a string, with raw file bytes.
 */
using System;

namespace Client.Objects
{
    public class FormularDataFile
    {
        public String FormularId { get; set; }

        public Byte[] Data { get; set; }
    }
}
