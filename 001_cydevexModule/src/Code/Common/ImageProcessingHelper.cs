/*
 * Turns uploaded image bytes into two JPEGs: one whose longer side is at most a maximum size, and
 * a small thumbnail. ProcessUploadedPhoto decodes the bytes once with a SkiaSharp codec.
 * DecodeAndOrientBitmap then uses TransformBitmapByOrigin to apply the encoded EXIF origin so the
 * pixels are upright. ResizeAndEncode runs twice on that same bitmap, and the bitmap is disposed
 * only after both encodes finish. Any failure returns the original bytes with no thumbnail.
 */
using System.IO;
using SkiaSharp;

namespace cydevex.Module.Code.Common
{
    /// <summary>
    /// Pomoćna klasa za obradu uploadiranih slika - automatska korekcija EXIF orijentacije rotacije,
    /// resize velikih rezolucija i kreiranje malog thumbnail-a (200px).
    /// </summary>
    public static class ImageProcessingHelper
    {
        /// <summary>
        /// Returns (null, null) only for null or empty input. An unrecognised format, a failed
        /// decode or any thrown exception gives (sourceBytes, null), so a null thumbnail next to
        /// non-null data means the image was not processed. The main image uses quality 85 and the
        /// thumbnail uses quality 75.
        /// </summary>
        public static (byte[]? ResizedData, byte[]? ThumbnailData) ProcessUploadedPhoto(byte[]? sourceBytes, int maxDimension = 1920, int thumbnailMaxDimension = 200)
        {
            if (sourceBytes == null || sourceBytes.Length == 0)
                return (null, null);

            try
            {
                using var stream = new MemoryStream(sourceBytes);
                using var skStream = new SKManagedStream(stream);
                using var codec = SKCodec.Create(skStream);

                // A null codec means SkiaSharp did not recognise the byte format.
                if (codec == null)
                    return (sourceBytes, null); // Nije podržani format - vrati izvorni

                var originalBitmap = DecodeAndOrientBitmap(codec);
                if (originalBitmap == null)
                    return (sourceBytes, null);

                try
                {
                    var resizedData = ResizeAndEncode(originalBitmap, maxDimension, 85);
                    var thumbnailData = ResizeAndEncode(originalBitmap, thumbnailMaxDimension, 75);

                    return (resizedData, thumbnailData);
                }
                finally
                {
                    // The finally block frees the oriented bitmap whether encoding succeeds or
                    // throws. If it throws, the outer catch still returns the original bytes.
                    originalBitmap.Dispose();
                }
            }
            catch
            {
                // U slučaju bilo kakve greške prilikom obrade, vrati izvorni uploadirani tapok bajtova
                return (sourceBytes, null);
            }
        }

        private static SKBitmap? DecodeAndOrientBitmap(SKCodec codec)
        {
            var origin = codec.EncodedOrigin;
            var imageInfo = codec.Info;
            // The bitmap takes the codec's own size, colour type and alpha type, so GetPixels can
            // decode straight into its pixel buffer.
            var bitmap = new SKBitmap(imageInfo.Width, imageInfo.Height, imageInfo.ColorType, imageInfo.AlphaType);
            
            var result = codec.GetPixels(imageInfo, bitmap.GetPixels());
            // IncompleteInput is accepted, so a truncated file still yields a bitmap that holds
            // whatever rows were decoded.
            if (result != SKCodecResult.Success && result != SKCodecResult.IncompleteInput)
            {
                bitmap.Dispose();
                return null;
            }

            if (origin == SKEncodedOrigin.TopLeft)
                return bitmap;

            // The un-oriented bitmap is disposed here because its pixels have already been drawn
            // into the new one.
            var transformed = TransformBitmapByOrigin(bitmap, origin);
            bitmap.Dispose();
            return transformed;
        }

        private static SKBitmap TransformBitmapByOrigin(SKBitmap bitmap, SKEncodedOrigin origin)
        {
            // These four origins swap the axes. For example, a stored 4000x3000 image with
            // RightTop gets a 3000x4000 target canvas.
            var isRotating90 = origin == SKEncodedOrigin.LeftBottom || origin == SKEncodedOrigin.RightTop || origin == SKEncodedOrigin.RightBottom || origin == SKEncodedOrigin.LeftTop;
            var width = isRotating90 ? bitmap.Height : bitmap.Width;
            var height = isRotating90 ? bitmap.Width : bitmap.Height;

            var transformed = new SKBitmap(width, height, bitmap.ColorType, bitmap.AlphaType);
            using var canvas = new SKCanvas(transformed);
            
            // The other three origins only mirror or turn the image by 180 degrees around the
            // centre, so width and height are unchanged. TopLeft never reaches this method.
            switch (origin)
            {
                case SKEncodedOrigin.TopRight:
                    canvas.Scale(-1, 1, width / 2f, height / 2f);
                    break;
                case SKEncodedOrigin.BottomRight:
                    canvas.RotateDegrees(180, width / 2f, height / 2f);
                    break;
                case SKEncodedOrigin.BottomLeft:
                    canvas.Scale(1, -1, width / 2f, height / 2f);
                    break;
                case SKEncodedOrigin.LeftTop:
                    canvas.RotateDegrees(90);
                    canvas.Scale(1, -1);
                    break;
                case SKEncodedOrigin.RightTop:
                    // The canvas is translated before it is rotated, so drawing the bitmap at
                    // (0,0) lands inside the swapped canvas bounds.
                    canvas.Translate(width, 0);
                    canvas.RotateDegrees(90);
                    break;
                case SKEncodedOrigin.RightBottom:
                    canvas.Translate(width, height);
                    canvas.RotateDegrees(270);
                    canvas.Scale(1, -1);
                    break;
                case SKEncodedOrigin.LeftBottom:
                    canvas.Translate(0, height);
                    canvas.RotateDegrees(270);
                    break;
            }

            canvas.DrawBitmap(bitmap, 0, 0);
            return transformed;
        }

        private static byte[] ResizeAndEncode(SKBitmap sourceBitmap, int maxDimension, int quality)
        {
            int width = sourceBitmap.Width;
            int height = sourceBitmap.Height;

            int targetWidth = width;
            int targetHeight = height;

            // Example: with a maximum of 1920, a 4000x3000 image becomes 1920x1440, and a
            // 3000x4000 image becomes 1440x1920. Square images take the height branch. Images
            // already within the limit keep their size but are still re-encoded as JPEG. The int
            // cast truncates the shorter side.
            if (width > maxDimension || height > maxDimension)
            {
                if (width > height)
                {
                    targetWidth = maxDimension;
                    targetHeight = (int)((double)height / width * maxDimension);
                }
                else
                {
                    targetHeight = maxDimension;
                    targetWidth = (int)((double)width / height * maxDimension);
                }
            }

            var samplingOptions = new SKSamplingOptions(SKCubicResampler.Mitchell);
            using var scaledBitmap = new SKBitmap(targetWidth, targetHeight, sourceBitmap.ColorType, sourceBitmap.AlphaType);
            sourceBitmap.ScalePixels(scaledBitmap, samplingOptions);

            using var image = SKImage.FromBitmap(scaledBitmap);
            using var data = image.Encode(SKEncodedImageFormat.Jpeg, quality);
            return data.ToArray();
        }
    }
}
