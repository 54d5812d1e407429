namespace Artwork {
    /// <summary>
    /// Chunk whose body is one iPod image format record, following the header fields inherited from
    /// ChunkHeader.
    /// </summary>
    internal class ArtworkChunk : App.Chunks.ChunkHeader {
        
        /// <summary>
        /// In the shown code, only InitializeImage assigns this; the other members all go through
        /// it.
        /// </summary>
        private SharePodLib.Parsers.Artwork.IPodImageFormat _imageFormat;
        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override void Read(SharePodLib.IPod iPod, System.IO.BinaryReader reader) {
            // The image format parses the body and is given the iPod as well as the reader.
            this._imageFormat.Read(iPod, reader);
        }
        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override void Write(System.IO.BinaryWriter writer) {
            // Header bytes are written first and the image format record follows.
            base.Write(writer);
            this._imageFormat.Write(writer);
        }
        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override int GetSize() {
            // Counts both parts, so a 24-byte header and a format reporting 100 bytes give 124.
            return (this._headerSize + this._imageFormat.GetSize());
        }
        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        [System.Runtime.CompilerServices.SpecialName]
        internal SharePodLib.Parsers.Artwork.IPodImageFormat GetImageFormat() {
            return this._imageFormat;
        }
        
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal void InitializeImage(SharePodLib.IPod iPod, SharePodLib.Parsers.Artwork.SupportedArtworkFormat format, byte[] imageData, string name, bool imageFlag) {
            this._iPod = iPod;
            // Sized to the header bytes beyond the required part: a 24-byte header with 12
            // required gives 12 bytes.
            this._unusedHeader = new byte[(this._headerSize - this._requiredHeaderSize)];
            this._imageFormat = new SharePodLib.Parsers.Artwork.IPodImageFormat(imageFlag);
            // The format is built with the flag first, then filled from the format, image data and
            // name.
            this._imageFormat.Create(this._iPod, format, imageData, name);
        }
    }
}
