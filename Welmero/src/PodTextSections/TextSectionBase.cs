/*
 * Abstract base for sections whose content is exposed as one text string through Data.
 */
using PodSections;

namespace PodTextSections
{
    abstract class TextSectionBase : PodSections.SectionHeader
    {
        public abstract string Data { get; set; }

        protected TextSectionBase()
        {
        }
    }
}
