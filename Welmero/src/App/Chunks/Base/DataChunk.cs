/*
 * Abstract chunk header whose subclasses expose their payload as a settable string.
 */
namespace App.Chunks.Base
{
    abstract class DataChunk : App.Chunks.ChunkHeader
    {
        public abstract string Data { get; set; }
    }
}
