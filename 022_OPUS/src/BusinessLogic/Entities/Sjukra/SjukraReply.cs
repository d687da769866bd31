/*
 * Holds a reply's fee, status code, motivation text and a from–to date range.
 */
using System;

namespace OPUS.BusinessLogic.Entities.Sjukra
{
    public class SjukraReply
    {
        public string Fee { get; set; }
        public int Status { get; set; }
        public string Motivation { get; set; }
        public DateTime DateFrom { get; set; }
        public DateTime DateTo { get; set; }
    }
}
