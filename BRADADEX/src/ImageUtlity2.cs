/*
 * Finds rectangular regions on a uniform background in a reduced image and crops them,
 * straightened, from the full original; it also scores how alike two images are. Decodifica marks
 * pixels that differ from the background and keeps the outline pixels. Scansiona then traces one
 * outline per pass, fits each side with Calcola and intersects the sides with Crea, then rotates,
 * crops and reports each region through FrancobolloRiconosciuto as JPEG bytes. InitPgr and
 * PgrValueChanged report progress, and SfondoErrato reports a stopped scan. ImpostaA must come
 * before ImpostaB, which resizes to A's size, and CompareImg2 reads the buffers and strides that
 * both fill.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using BRADADEX;
using System.Windows.Forms;
using System.Drawing.Drawing2D;
using System.Data;
using System.IO;

namespace BRADADEX
{
    /// <summary>
    /// The methods pass most state through fields rather than arguments, so Decodifica, Scansiona
    /// and the comparison methods on one instance all work on the same Zoom, Orig, pixel tables,
    /// buffers and strides.
    /// </summary>
    public class ImageUtlity2
    {
        /// <summary>
        /// Builds ImgSrc and its pinned pixel buffer Colors at once; the stride worked out on the
        /// way is kept only in a local.
        /// </summary>
        public ImageUtlity2(Bitmap MyImgSrc)
        {
            SetSorgente(MyImgSrc);
        }

        /// <summary>
        /// Leaves ImgSrc and Colors null; ImpostaA and ImpostaB, or Decodifica, fill the fields
        /// each of them needs.
        /// </summary>
        public ImageUtlity2()
        {
        }

        private DsImgCompare _dsImgCompare = new DsImgCompare();
        public Bitmap ImgSrc;
        /// <summary>
        /// Image A after resizing to about Area pixels, before the border is trimmed; ImpostaB
        /// reads its width and height.
        /// </summary>
        public Bitmap MyImgA;
        public Bitmap MyImgB;
        /// <summary>
        /// Height and width of A after the Bordo trim, which is the area CompareImg2 walks in A's
        /// buffers.
        /// </summary>
        private int ImgAH;
        private int ImgAW;
        /// <summary>
        /// Height and width of B after the Bordo trim.
        /// </summary>
        private int ImgBH;
        private int ImgBW;

        //Toneria Immagina A
        private byte Percentuale = 40;
        /// <summary>
        /// Per-channel tolerance around the background colour in Decodifica: a background channel
        /// of 200 accepts 190 to 210.
        /// </summary>
        private byte PercScarto = 10;
        /// <summary>
        /// Pixels trimmed from each edge of A and B before they are compared.
        /// </summary>
        private byte Bordo = 3;
        /// <summary>
        /// Extra margin around the rotated crop; it is halved and divided by Zoom before use.
        /// </summary>
        public byte MargineCornice2 = 2;
        /// <summary>
        /// Margin around the first crop from the original, divided by Zoom; at Zoom 0.25 it becomes
        /// 20 pixels.
        /// </summary>
        private byte MargineCornice = 5;
        //Dati Toneria ImgB
        public SharedPinnedByteArray Colors;
        public SharedPinnedByteArray ColorsContrastati;
        //Dati Toneria ImgA
        public SharedPinnedByteArray ColorsA;
        //Dati Toneria ImgB
        public SharedPinnedByteArray ColorsB;
        // Ottimizzazione BW Dati A
        public SharedPinnedByteArray ColorsAF;
        // Ottimizzazione BW Dati B
        public SharedPinnedByteArray ColorsBF;
        //High CONTRADtistic
        public SharedPinnedByteArray ColorsABW;
        /// <summary>
        /// Thresholded buffer for B; after the threshold its colour bytes are 0 or 255, and
        /// CompareImg2 reads only the first byte of each pixel.
        /// </summary>
        public SharedPinnedByteArray ColorsBBW;
        /// <summary>
        /// Stride of the pixel buffer built in Decodifica.
        /// </summary>
        private int iBarreImg;
        /// <summary>
        /// Strides of ColorsA and ColorsB; CoordsToByteIndex needs the stride that belongs to the
        /// buffer being indexed.
        /// </summary>
        private int StrideA;
        private int StrideB;
        /// <summary>
        /// Strides of the thresholded buffers ColorsABW and ColorsBBW.
        /// </summary>
        private int StrideAM;
        private int StrideBM;
        /// <summary>
        /// Points of the outline traced in the current pass; Scansiona clears it at the start of
        /// every pass.
        /// </summary>
        DsImgCompare.DtCorniceDataTable _dtCorniceDataTable = new DsImgCompare.DtCorniceDataTable();

        // ImpostaA A
        public int Area = 5000;
        // Scansione Cornice
        private short MinCorniceToReggr = 50;
        /// <summary>
        /// A trace that takes more steps than this ends early and counts toward stopping the whole
        /// scan.
        /// </summary>
        private short MaxCorniceLength = 800;
        //Calcolo Cornice
        private double MinHypoZonu = 486.0;
        /// <summary>
        /// The bounding-box area of an outline must lie strictly between MinHypoZonu and this
        /// value.
        /// </summary>
        private double MaxHypoZonu = 70000.0;
        /// <summary>
        /// The height-to-width ratio of the bounding box must lie strictly between MinRatio and
        /// MaxRatio.
        /// </summary>
        private double MinRatio = 0.1;
        private double MaxRatio = 10.0;

        //Interfaccia
        public delegate void InitPgrEventHandler(int MaxValue);
        /// <summary>
        /// Raised once per Decodifica with 1.3 times the candidate pixel count as the progress
        /// maximum. Like the other events here it is invoked directly, so it needs a handler.
        /// </summary>
        public event InitPgrEventHandler InitPgr;
        public delegate void FrancobolloRiconosciutoHandler(byte[] Francobollo,Rectangle Rect, int W,int H,Int16 HR,Int16 VR);
        /// <summary>
        /// Receives the JPEG bytes of each crop, its rectangle shifted by CornerLeft, its pixel
        /// size and its resolution cast to Int16.
        /// </summary>
        public event FrancobolloRiconosciutoHandler FrancobolloRiconosciuto;
        public delegate void SfondoErratoHandler();
        /// <summary>
        /// Raised after Scansiona stops because a sixth outline went past MaxCorniceLength.
        /// </summary>
        public event SfondoErratoHandler SfondoErrato;
        public delegate void PgrValueChangedHandler(int Value);
        /// <summary>
        /// Receives the number of candidate pixels still left after each pass.
        /// </summary>
        public event PgrValueChangedHandler PgrValueChanged;
        /// <summary>
        /// Once set, the Scansiona loop stops at its next check.
        /// </summary>
        bool Cancella;
        /// <summary>
        /// Candidate outline pixels, looked up by X,Y. Scansiona removes them as outlines are
        /// finished, and an empty table ends the scan.
        /// </summary>
        DsImgCompare.DtImmagineDataTable _dtImmagine;
        /// <summary>
        /// Bytes per pixel of the pinned buffers, 4 for the Format32bppPArgb used. Every buffer
        /// build sets it, and CoordsToByteIndex reads it.
        /// </summary>
        int pixelSize;

        /// <summary>
        /// Scale of the analysed image against Orig; coordinates are divided by it on the way back
        /// to Orig.
        /// </summary>
        double Zoom;
        /// <summary>
        /// Full-size image that the crops are cut from.
        /// </summary>
        Bitmap Orig;
        /// <summary>
        /// Offset added to each reported rectangle.
        /// </summary>
        Point PuntoCrop;
        /// <summary>
        /// Count of outlines in this Decodifica that went past MaxCorniceLength; the sixth one sets
        /// Cancella.
        /// </summary>
        short iBarreCornice;
        /// <summary>
        /// Bounds of Orig in pixels, used to clamp the first crop.
        /// </summary>
        RectangleF RectOrig;

        /// <summary>
        /// Pins ImgSrc's pixels into Colors without changing them.
        /// </summary>
        private void SetSorgente(Bitmap MyImgSrc)
        {
            ImgSrc = MyImgSrc;
            int iBarre = 0;
            ConvertGrayScale(ref ImgSrc, ref Colors, ref iBarre);
        }

        /// <summary>
        /// Returns X as the number of pixel pairs whose three colour bytes each differ by less than
        /// Percentuale. Y is twice the black pixels the thresholded buffers share, minus the gap
        /// between their black counts. ImpostaA and ImpostaB must run first. Example: 100 black
        /// pixels in A, 90 in B and 80 in both give (80 − 10) × 2 = 140.
        /// </summary>
        public Point CompareImg2()
        {
            int x, y;
            int MaxCol = 0;
            int MaxRow = 0;
            int CountUgual = 0;
            // Half the size difference, used to centre the smaller image over the larger one;
            // ImpostaB gives both images the same size, so these offsets are 0 then.
            int OffsetY = Math.Abs((ImgBH - ImgAH) / 2);
            int OffsetX = Math.Abs((ImgBW - ImgAW) / 2);
            int OffA = 0;
            int OffB = 0;
            int OffA2 = 0;
            int OffB2 = 0;
            // Only the larger image gets the offset; the smaller one is read from its own origin.
            if (ImgAH < ImgBH)
            {
                OffB2 = OffsetY;
            }
            else
            {
                OffA2 = OffsetY;
            }
            if (ImgAW < ImgBW)
            {
                OffB = OffsetX;
            }
            else
            {
                OffA = OffsetX;
            }
            // The loops cover only the area where the two images overlap.
            int minH = ImgBH < ImgAH ? ImgBH : ImgAH;
            int minW = ImgBW < ImgAW ? ImgBW : ImgAW;            
            int CountcartBW=0;
            byte AmpND;
            byte BmpND;
            int IndexcA = 0;
            int IndexcB = 0;
            int IndexcAW = 0;
            int IndexcBW = 0;
            // x runs over rows and y over columns, so xHA and xHB are the column and yHA and yHB
            // the row.
            for (x = 0; x < minH; x++)
            {
                for (y = 0; y < minW; y++)
                {
                    int xHA = y + OffA;
                    int yHA = x + OffA2;
                    int xHB = y + OffB;
                    int yHB = x + OffB2;
                    // Each colour buffer is indexed with its own stride; bytes +2, +1 and +0 are
                    // red, green and blue of a 32-bit pixel.
                    IndexcA = CoordsToByteIndex(ref xHA, ref yHA, ref StrideA);
                    IndexcB = CoordsToByteIndex(ref xHB, ref yHB, ref StrideB);
                    if (AreUgual(ref ColorsA.bits[IndexcA + 2], ref ColorsA.bits[IndexcA + 1], ref ColorsA.bits[IndexcA], ref ColorsB.bits[IndexcB + 2], ref ColorsB.bits[IndexcB + 1], ref ColorsB.bits[IndexcB]))
                    {
                        CountUgual += 1;
                    }

                    // The thresholded buffers have their own strides. One byte per pixel is enough
                    // because the threshold makes the colour bytes 0 or 255.
                    IndexcAW = CoordsToByteIndex(ref xHA, ref yHA, ref StrideAM);
                    IndexcBW = CoordsToByteIndex(ref xHB, ref yHB, ref StrideBM);
                    AmpND = ColorsABW.bits[IndexcAW];
                    BmpND = ColorsBBW.bits[IndexcBW];

                    // MaxCol counts black pixels in A, MaxRow black pixels in B, and CountcartBW
                    // black pixels in both.
                    if (AmpND == 0)
                    {
                        MaxCol += 1;
                        if (BmpND == 0)
                        {
                            CountcartBW += 1;
                        }
                    }
                    if (BmpND == 0)
                    {
                        MaxRow += 1;
                    }
                }
            }
            // Subtracting the gap lowers the score when the black areas differ in size, even where
            // they overlap.
            CountcartBW -= Math.Abs(MaxCol - MaxRow);
            return new Point(CountUgual, CountcartBW*2);
        }

        /// <summary>
        /// Finds outline candidates in Img and traces them. Img is the analysed copy, ImgOriginale
        /// the full image the crops come from, CornerLeft is added to every reported rectangle, and
        /// fact is the scale from Img to the original. Scansiona runs before this returns, so every
        /// event fires during the call.
        /// </summary>
        public void Decodifica(Bitmap Img, Bitmap ImgOriginale, Point CornerLeft, double fact)
        {
            iBarreCornice = 0;
            PuntoCrop = CornerLeft;
            Orig = ImgOriginale;
            Zoom = fact;
            GraphicsUnit Unita = GraphicsUnit.Pixel;
            RectOrig = Orig.GetBounds(ref Unita);
            SharedPinnedByteArray Colors=null;
            Color MyColor;
            _dtImmagine = new DsImgCompare.DtImmagineDataTable();
            // Fills a local pixel buffer, which hides the Colors field, and sets the shared stride
            // iBarreImg.
            ConvertGrayScale(ref Img, ref Colors, ref iBarreImg);
            int Y = 0;
            int X = 0;
            int red = 0;
            int green = 0;
            int blue = 0;
            int diffrMin = 0;
            int diffrMax = 0;
            int diffgMin = 0;
            int diffgMax = 0;
            int diffbMin = 0;
            int diffbMax = 0;
            DsImgCompare.DtSfondo2DataTable dtSfondo2 = new DsImgCompare.DtSfondo2DataTable();
            DsImgCompare.DtSfondo2Row Row;
            // X stays 0 in this loop, so only the first column is tallied: each distinct colour
            // gets one row, with its count in NVolte.
            for (Y = 0; Y < Img.Height; Y++)
            {
                red = Colors.bits[CoordsToByteIndex(ref X, ref Y, ref iBarreImg) + 2];
                green = Colors.bits[CoordsToByteIndex(ref X, ref Y, ref iBarreImg) + 1];
                blue = Colors.bits[CoordsToByteIndex(ref X, ref Y, ref iBarreImg)];
                // FindByRGB looks the colour up by R, G and B, so a repeated colour raises its
                // count instead of adding a row.
                Row = dtSfondo2.FindByRGB(red, green, blue);
                if (Row != null)
                {
                    Row.NVolte += 1;
                }
                else
                {
                    Row = (DsImgCompare.DtSfondo2Row)dtSfondo2.Rows.Add(red, green, blue, 1);
                }
            }
            // The most frequent colour in that column becomes the background. An image with no
            // rows leaves the table empty, and this index then throws.
            Row = (DsImgCompare.DtSfondo2Row)dtSfondo2.Select(string.Empty, "NVolte DESC")[0];
            MyColor = Color.FromArgb(Row.R, Row.G, Row.B);
            // A bound below 0 or above 255 simply leaves that side of the band open, since no byte
            // can pass it.
            diffrMin = MyColor.R - PercScarto;
            diffrMax = MyColor.R + PercScarto;
            diffgMin = MyColor.G - PercScarto;
            diffgMax = MyColor.G + PercScarto;
            diffbMin = MyColor.B - PercScarto;
            diffbMax = MyColor.B + PercScarto;
                    
            // Each pixel outside the band in any channel is stored as foreground with X+Y and Y−X,
            // which later pick out the corners. Column 0 is skipped because X starts at 1.
            for (Y = 0; Y < Img.Height; Y++)
            {
                for (X = 1; X < Img.Width ; X++)
                {
                    red = Colors.bits[CoordsToByteIndex(ref X, ref Y, ref iBarreImg) + 2];
                    green = Colors.bits[CoordsToByteIndex(ref X, ref Y, ref iBarreImg) + 1];
                    blue = Colors.bits[CoordsToByteIndex(ref X, ref Y, ref iBarreImg)];
                    // With a background of (200,200,200), a pixel of (185,200,200) fails red ≥ 190
                    // and is kept as foreground.
                    if ((red < diffrMin | red > diffrMax | green < diffgMin | green > diffgMax | blue < diffbMin | blue > diffbMax))
                    {
                        _dtImmagine.Rows.Add(X, Y, X + Y, Y - X);
                    }
                }
            }
            // dtTmp receives the filtered pixels in descending X+Y order, so Rows[0] of the new
            // table is where Scansiona starts.
            DsImgCompare.DtImmagineDataTable dtTmp = new DsImgCompare.DtImmagineDataTable();
            byte Kkk = 0;
            // Pixels with 2 to 7 foreground neighbours are kept. This drops isolated specks (0–1
            // neighbours) and interior pixels (all 8), leaving roughly the outlines to trace.
            // Largest X+Y first, so each trace starts at the bottom-right corner of an outline.
            foreach (DataRow rigaImg in _dtImmagine.Select(string.Empty, "XY DESC"))
            {
                DsImgCompare.DtImmagineRow ImgRigaAttuale = (DsImgCompare.DtImmagineRow)rigaImg;
                // Kkk counts how many of the 8 neighbours are foreground as well.
                Kkk = 0;
                if (_dtImmagine.FindByXY(ImgRigaAttuale.X - 1, ImgRigaAttuale.Y - 1) != null) { Kkk += 1; }
                if (_dtImmagine.FindByXY(ImgRigaAttuale.X - 1, ImgRigaAttuale.Y) != null) { Kkk += 1; }
                if (_dtImmagine.FindByXY(ImgRigaAttuale.X - 1, ImgRigaAttuale.Y + 1) != null) { Kkk += 1; }
                if (_dtImmagine.FindByXY(ImgRigaAttuale.X, ImgRigaAttuale.Y - 1) != null) { Kkk += 1; }
                if (_dtImmagine.FindByXY(ImgRigaAttuale.X, ImgRigaAttuale.Y + 1) != null) { Kkk += 1; }
                if (_dtImmagine.FindByXY(ImgRigaAttuale.X + 1, ImgRigaAttuale.Y - 1) != null) { Kkk += 1; }
                if (_dtImmagine.FindByXY(ImgRigaAttuale.X + 1, ImgRigaAttuale.Y) != null) { Kkk += 1; }
                if (_dtImmagine.FindByXY(ImgRigaAttuale.X + 1, ImgRigaAttuale.Y + 1) != null) { Kkk += 1; }
                if (Kkk >= 2 & Kkk <= 7)
                {
                    // Copies all seven columns, including the Esaminato, AggiuntoInLista and ID
                    // values that Scansiona later updates.
                    dtTmp.Rows.Add(ImgRigaAttuale.X, ImgRigaAttuale.Y, ImgRigaAttuale.XY, ImgRigaAttuale.XY2, ImgRigaAttuale.Esaminato, ImgRigaAttuale.AggiuntoInLista, ImgRigaAttuale.ID);
                }
            }
            // From here on _dtImmagine holds only the outline candidates.
            _dtImmagine = dtTmp;
            Cancella = false;
            // The progress maximum is 1.3 times the candidate count: 1000 pixels give 1300.
            InitPgr((int)Convert.ToInt32(_dtImmagine.Rows.Count * 1.3));
            Scansiona();
        }
        
        /// <summary>
        /// Prepares A for CompareImg2. It resizes A to about Area pixels, keeping the aspect ratio,
        /// and trims Bordo from each side. It then evens out the brightness and stores both a
        /// colour buffer and a thresholded black-and-white buffer.
        /// </summary>
        public void ImpostaA(Bitmap ImgA)
        {
            
            Double Ratio = (double)ImgA.Width / (double)ImgA.Height;
            // B is the height that makes width × height ≈ Area. For a 400×300 image, Ratio is
            // 1.333 and B = round(√3750) = 61; the width is (short)81.33 = 81, so 81 × 61 = 4941
            // pixels.
            short B = (short)System.Math.Round(Math.Sqrt(Area / Ratio), 0);
            MyImgA = ResizeimageClassico(ImgA, (short)(Ratio * B), B);
            // Taglia Cornici
            Bitmap ImgRes;
            Bitmap ImgRes2;
            // Cuts Bordo pixels from every edge, so 81×61 becomes 75×55.
            Rectangle Taglia = new Rectangle(Bordo, Bordo, MyImgA.Width - Bordo * 2, MyImgA.Height - Bordo * 2);
            ImgRes = new Bitmap(Taglia.Width, Taglia.Height, PixelFormat.Format32bppArgb);
            Graphics G = Graphics.FromImage(ImgRes);
            ImgAH = Taglia.Height;
            ImgAW = Taglia.Width;
            G.DrawImage(MyImgA, new Rectangle(0, 0, Taglia.Width, Taglia.Height), Taglia, GraphicsUnit.Pixel);
            // The mean brightness, from 0 to 1, sets the offset below.
            float Ame = CalcolaMediaBrightness(ImgRes);
            // A brightness of 1+(1−Ame) adds 1−Ame to every channel on the 0–1 scale, so darker
            // images get a bigger lift; Ame 0.4 adds 0.6.
            ImgRes2 = AdjustBContrast(ImgRes, 1.0f, 1.0f+(1.0f-Ame), 1.0f);
            // ColorsA holds the lifted colours, and StrideA is its row length.
            ConvertGrayScale(ref ImgRes2, ref ColorsA, ref StrideA);
            // A second, stronger adjustment (contrast 1.4, offset −0.4, gamma 3) comes before the
            // 0.7 threshold that follows.
            ImgRes = AdjustBContrast(ImgRes2, 1.4f, 0.6f, 3f);
            // The 0.7 threshold sets each colour byte to 0 or 255 before the pixels are pinned
            // into ColorsABW.
            ConvertGrayScale(ImgRes, ref ColorsABW, 0.7f, ref StrideAM);
        }
        /// <summary>
        /// Runs the same steps as ImpostaA for B, but resizes B to MyImgA's size, so ImpostaA has
        /// to run first or MyImgA is null. Because of this, both trimmed images are the same size
        /// and CompareImg2 applies no offsets.
        /// </summary>
        public void ImpostaB(Bitmap ImgB)
        {
            MyImgB = ResizeimageClassico(ImgB, (short)MyImgA.Width, (short)MyImgA.Height);
            Rectangle Taglia = new Rectangle(Bordo, Bordo, MyImgB.Width - Bordo * 2, MyImgB.Height - Bordo * 2);
            Bitmap ImgRes = new Bitmap(Taglia.Width, Taglia.Height, PixelFormat.Format24bppRgb);
            Graphics G = Graphics.FromImage(ImgRes);
            ImgBH = Taglia.Height;
            ImgBW = Taglia.Width;
            G.DrawImage(MyImgB, new Rectangle(0, 0, Taglia.Width, Taglia.Height), Taglia, GraphicsUnit.Pixel);
            float Ame = CalcolaMediaBrightness(ImgRes);

            Bitmap ImgRes2 = AdjustBContrast(ImgRes, 1.0f, 1.0f + (1.0f - Ame), 1.0f);
            ConvertGrayScale(ref ImgRes2, ref ColorsB, ref StrideB);

            ImgRes = AdjustBContrast(ImgRes2, 1.4f, 0.6f, 3f);
            ConvertGrayScale(ImgRes, ref ColorsBBW, 0.7f, ref StrideBM);
        }

        /// <summary>
        /// Returns the mean gray level of Img on a 0 to 1 scale. Img is copied to 32-bit, turned
        /// gray and pinned, and the first byte of each 4-byte pixel, which equals the gray level
        /// after the matrix, is averaged. A uniform gray of 128 gives 128/255 ≈ 0.502.
        /// </summary>
        public float CalcolaMediaBrightness(Bitmap Img)
        {
            float Med = 0;         
            SharedPinnedByteArray LunataBmp = null;
            Rectangle Taglia = new Rectangle(0, 0, Img.Width, Img.Height);
            Bitmap ImgRes = new Bitmap(Taglia.Width, Taglia.Height, PixelFormat.Format32bppArgb);
            Graphics G = Graphics.FromImage(ImgRes);
            G.DrawImage(Img, new Rectangle(0, 0, Taglia.Width, Taglia.Height), Taglia, GraphicsUnit.Pixel);

            ConvertGrayScale(ref ImgRes, ref LunataBmp);
            // Steps 4 bytes at a time, reading one byte per pixel; at 4 bytes per pixel no row
            // padding exists, so length / 4 is the pixel count.
            for (int Tot = 0; Tot < LunataBmp.bits.Length; Tot=Tot+4)
            {
                
                        Med += LunataBmp.bits[Tot];
            }
            Med = Med / (LunataBmp.bits.Length / 4) / 255;
            return Med;
        }
        /// <summary>
        /// Rotates bmpSrc by angle degrees about its centre onto a canvas just large enough for the
        /// result. Corners the rotated image leaves uncovered are filled with the colour of the
        /// source's top-left pixel.
        /// </summary>
        public Bitmap RotateImage(Bitmap bmpSrc, float angle)
        {
            Matrix mtrxAll = new Matrix();
            // The matrix moves the centre to the origin and then rotates. The output transform
            // moves the points back to the centre of the new canvas (libgdiplus ignores a
            // Graphics transform when drawing to three points).
            mtrxAll.Translate(bmpSrc.Width / -2, bmpSrc.Height / -2, MatrixOrder.Append);
            // Rotates about the origin, which after the translation is the image centre.
            mtrxAll.RotateAt(angle, new Point(0, 0), MatrixOrder.Append);
            //Punti di Trasferimento
            using (GraphicsPath pthGrTransform = new GraphicsPath())
            {
                // DrawImage with three points maps them to the source's upper-left, upper-right
                // and lower-left corners; the fourth corner follows as a parallelogram.
                pthGrTransform.AddPolygon(new Point[] {
                new Point(0,0),
                new Point(bmpSrc.Width,0),
                new Point(0,bmpSrc.Height)
            });
                pthGrTransform.Transform(mtrxAll);
                PointF[] pntDest = pthGrTransform.PathPoints;
                // The bounds of the rotated rectangle give the output size: a 100×50 image turned
                // 90° needs 50×100.
                Rectangle rctBound = CalculateSpace(bmpSrc, mtrxAll);
                // Lets pending window messages run while this work goes on.
                System.Windows.Forms.Application.DoEvents();
                Bitmap bmpRet = new Bitmap(rctBound.Width, rctBound.Height, PixelFormat.Format24bppRgb);
                // Mono reads no resolution (0) from a JPEG, and SetResolution refuses 0.
                if (bmpSrc.HorizontalResolution > 0) bmpRet.SetResolution(bmpSrc.HorizontalResolution, bmpSrc.VerticalResolution);
                System.Windows.Forms.Application.DoEvents();
                using (Graphics grxRet = Graphics.FromImage(bmpRet))
                {
                    Matrix mtrxTransform = new Matrix();
                    mtrxTransform.Translate((float)(bmpRet.Width / 2), (float)(bmpRet.Height / 2), MatrixOrder.Append);
                    mtrxTransform.TransformPoints(pntDest);
                    grxRet.InterpolationMode = InterpolationMode.HighQualityBicubic;
                    // Corners the rotated image does not cover take this colour.
                    grxRet.Clear(bmpSrc.GetPixel(0, 0));
                    grxRet.DrawImage(bmpSrc, pntDest);
                    return bmpRet;
                }                
            }
        }

        /// <summary>
        /// Hue comes from Color.GetHue in degrees, saturation is 1 − min/max (0 for black), and
        /// value is max/255. Orange (255,128,0) gives a hue of about 30, saturation 1 and value 1.
        /// </summary>
        public void ColorToHSV(Color color, out double hue, out double saturation, out double value)
        {
            int max = Math.Max(color.R, Math.Max(color.G, color.B));
            int min = Math.Min(color.R, Math.Min(color.G, color.B));

            hue = color.GetHue();
            saturation = (max == 0) ? 0 : 1d - (1d * min / max);
            value = max / 255d;
        }
        /// <summary>
        /// Replaces ImgA with a new gray bitmap in which each colour channel is 0.3 R + 0.59 G +
        /// 0.11 B and alpha passes through.
        /// </summary>
        public void ConvertGrayScale(ref Bitmap ImgA)
        {
            Image pic = ImgA;
            ImageFormat iif = pic.RawFormat;
            Bitmap icm = new Bitmap(pic, pic.Width, pic.Height);
            Bitmap gray = new Bitmap(icm.Width, icm.Height);
            Graphics g = Graphics.FromImage(gray);
            float[][] array = { new float[] { 0.3f, 0.3f, 0.3f, 0, 0 }, new float[] { 0.59f, 0.59f, 0.59f, 0, 0 }, new float[] { 0.11f, 0.11f, 0.11f, 0, 0 }, new float[] { 0, 0, 0, 1, 0 }, new float[] { 0, 0, 0, 0, 1 } };
            ColorMatrix colorMatrix = new ColorMatrix(array);
            ImageAttributes imgAttr = new ImageAttributes();
            imgAttr.SetColorMatrix(colorMatrix);
            g.DrawImage(icm, new Rectangle(0, 0, icm.Width, icm.Height), 0, 0, icm.Width, icm.Height, GraphicsUnit.Pixel, imgAttr);
            g.Dispose();
            ImgA = gray;
        }
        /// <summary>
        /// Does the same gray conversion as the ref overload, but returns the new image and leaves
        /// ImgA as it was.
        /// </summary>
        public Image ConvertGrayScale2(Bitmap ImgA)
        {
            Image pic = ImgA;
            ImageFormat iif = pic.RawFormat;
            Bitmap icm = new Bitmap(pic, pic.Width, pic.Height);
            Bitmap gray = new Bitmap(icm.Width, icm.Height);
            Graphics g = Graphics.FromImage(gray);
            float[][] array = { new float[] { 0.3f, 0.3f, 0.3f, 0, 0 }, new float[] { 0.59f, 0.59f, 0.59f, 0, 0 }, new float[] { 0.11f, 0.11f, 0.11f, 0, 0 }, new float[] { 0, 0, 0, 1, 0 }, new float[] { 0, 0, 0, 0, 1 } };
            ColorMatrix colorMatrix = new ColorMatrix(array);
            ImageAttributes imgAttr = new ImageAttributes();
            imgAttr.SetColorMatrix(colorMatrix);
            g.DrawImage(icm, new Rectangle(0, 0, icm.Width, icm.Height), 0, 0, icm.Width, icm.Height, GraphicsUnit.Pixel, imgAttr);
            g.Dispose();
            return gray;
        }
        
      /// <summary>
      /// Stretches objIMg to exactly varW × varH with bicubic sampling. The aspect ratio is not
      /// kept, so the callers choose the sizes.
      /// </summary>
      public Bitmap ResizeimageClassico(Bitmap objIMg, Int16 varW, Int16 varH)
        {
            // create the new bitmap and associated graphics object
            Bitmap objNewImg = new Bitmap(varW, varH);
            using (Graphics objGraphic = Graphics.FromImage(objNewImg))
            {
                // set the resize quality modes to high quality
                objGraphic.CompositingQuality = CompositingQuality.HighQuality;
                objGraphic.InterpolationMode = InterpolationMode.HighQualityBicubic;
                objGraphic.SmoothingMode = SmoothingMode.HighQuality;
                // draw the image into the target bitmap
                objGraphic.DrawImage(objIMg, 0, 0, objNewImg.Width, objNewImg.Height);
            }
    
            return objNewImg;
            
        }
        /// <summary>
        /// Copies ImgA into a new pinned buffer in 32-bit premultiplied ARGB without changing its
        /// colours, and returns the row stride through iBarre. Every pixel index in this class
        /// depends on the pixelSize set here.
        /// </summary>
        private void ConvertGrayScale(ref Bitmap ImgA, ref SharedPinnedByteArray bits, ref int iBarre)
        {

            Bitmap ImgRes = ImgA;
            Int16 LngX = (Int16)ImgA.Width;
            Int16 LngY = (Int16)ImgA.Height;
            PixelFormat ColorFormat = PixelFormat.Format32bppPArgb;
            pixelSize = Image.GetPixelFormatSize(ColorFormat) / 8;
            // The stride is the width × 4, rounded up to a multiple of 4 as GDI+ requires; a
            // 75-pixel row takes 300 bytes.
            iBarre = LngX * pixelSize;
            int offsetDiMargine = iBarre % 4;
            iBarre = iBarre + ((offsetDiMargine == 0) ? 0 : 4 - offsetDiMargine);
            bits = new SharedPinnedByteArray(iBarre * LngY);
            // The Bitmap uses bitsHandlr as its pixel memory, so drawing into it fills the buffer
            // the code then reads through bits.
            Bitmap ColoreGray = new Bitmap(LngX, LngY, iBarre, ColorFormat, bits.bitsHandlr);
            Graphics G = Graphics.FromImage(ColoreGray);
            // Draws the source at its own size, clipped to the buffer.
            G.DrawImageUnscaledAndClipped(ImgRes, new Rectangle(0, 0, LngX, LngY));
            G.Dispose();
            
        }
        /// <summary>
        /// Thresholds ImgA at Percentuale, then pins the result; the parameter hides the byte field
        /// of the same name.
        /// </summary>
        private void ConvertGrayScale(Bitmap ImgA, ref SharedPinnedByteArray bits, float Percentuale, ref int iBarre)
        {
            ConvertGrayScale(ref ImgA, Percentuale);
            ConvertGrayScale(ref ImgA, ref bits, ref iBarre);
        }
        /// <summary>
        /// Grays ImgA and then pins it. The stride is discarded, and CalcolaMediaBrightness does
        /// not need it because it reads the bytes in sequence.
        /// </summary>
        private void ConvertGrayScale(ref Bitmap ImgA, ref SharedPinnedByteArray bits)
        {
            ConvertGrayScale(ref ImgA);
            int iBarre = 0;
            ConvertGrayScale(ref ImgA, ref bits, ref iBarre);
        }
        /// <summary>
        /// Returns the axis-aligned bounds of the image rectangle after the matrix. RotateImage
        /// uses only Width and Height, so a negative X or Y here has no effect.
        /// </summary>
        private static Rectangle CalculateSpace(Image img, Matrix matrix)

        {

            GraphicsUnit pixel = GraphicsUnit.World;

            //Risoluzione punti bitmap

            Rectangle oRect = System.Drawing.Rectangle.Round(img.GetBounds(ref pixel));

            //Leggo l'angolo sup sx dell'immagine (0,0)

            Point fPoint = new Point(oRect.Left, oRect.Top);

            //Angolo superiore a dx

            Point sPoint = new Point(oRect.Right, oRect.Top);

            //Angolo inferiore a  dx

            Point tPoint = new Point(oRect.Right, oRect.Bottom);

            //Angolo inferiore a sx

            Point lPoint = new Point(oRect.Left, oRect.Bottom);

            //Array dei quattro vertici

            Point[] oPointArray = {
                        fPoint,
                        sPoint,
                        tPoint,
                        lPoint
        };

            //Percorso su cui mappare l'oggeto

            GraphicsPath gPath = new GraphicsPath(oPointArray, new Byte[] { (byte)PathPointType.Start, (byte)PathPointType.Line, (byte)PathPointType.Line, (byte)PathPointType.Line });

            //Applico a questo percorso le trasformazioni di scala e rotazione

            gPath.Transform(matrix);

            //Ritorno il rettangolo che contiene il percorso trasformato

            return Rectangle.Round(gPath.GetBounds());

        }
        /// <summary>
        /// Returns true only when all three byte pairs differ by less than Percentuale (40): 100
        /// against 139 passes, 100 against 140 fails. A channel is compared only if the one before
        /// it passed.
        /// </summary>
        private bool AreUgual(ref byte sG1, ref byte sG2, ref byte sG3, ref byte dG1, ref byte dG2, ref byte dG3)
        {
            int diff;
            diff = Math.Abs((sG1 - dG1));
            if (diff < Percentuale)
            {
                diff = Math.Abs(sG2 - dG2);
                if (diff < Percentuale)
                {
                    diff = Math.Abs(sG3 - dG3);
                    if (diff < Percentuale)
                    {
                        return true;
                    }
                }
            }
            return false;
        }
        /// <summary>
        /// Maps a heading in degrees to the neighbouring pixel, turning clockwise from up with y
        /// growing downward: 0 or 360 is up, 90 right, 180 down and 270 left. Any other value
        /// returns (0,0).
        /// </summary>
        private Point NextPoint(int x, int y, Int16 dir)
        {
            switch (dir)
            {
                case 0:
                    return new Point(x, y - 1);
                case 360:
                    return new Point(x, y - 1);
                case 45:
                    return new Point(x + 1, y - 1);
                case 90:
                    return new Point(x + 1, y);
                case 135:
                    return new Point(x + 1, y + 1);
                case 180:
                    return new Point(x, y + 1);
                case 225:
                    return new Point(x - 1, y + 1);
                case 270:
                    return new Point(x - 1, y);
                case 315:
                    return new Point(x - 1, y - 1);
                default:
                    return new Point(0, 0);
            }
        }
        /// <summary>
        /// Each pass of the outer loop traces one outline from the first row of _dtImmagine, tests
        /// it and, if it passes, crops and reports it. The loop ends when _dtImmagine is empty or
        /// Cancella is set.
        /// </summary>
        private void Scansiona()
        {
            Int16 MaxX;
            Int16 MaxY;
            Int16 Direz;

            bool Roven;
            Point LastBase = new Point(0, 0);

            while (_dtImmagine.Rows.Count > 0 & Cancella == false)
            {
                MaxY = 0;
                MaxX = 0;
                Roven = false;
                // Each trace starts heading left (270).
                Direz = 270;
                int Speco = 0;
                int Aggiunti = 0;
                int Actual = 0;
                LastBase.X = 0;
                LastBase.Y = 0;
                DsImgCompare.DtImmagineRow CurrentPointPix = null;
                DsImgCompare.DtImmagineRow StartPointPix;
                DsImgCompare.DtImmagineRow CurrentPoint;
                DsImgCompare.DtCorniceRow UltimaCornice = null;

                // Rows[0] is the remaining candidate with the largest X+Y, given the order
                // Decodifica added the rows in.
                StartPointPix = (DsImgCompare.DtImmagineRow)_dtImmagine.Rows[0];
                CurrentPoint = (DsImgCompare.DtImmagineRow)_dtImmagine.Rows[0];

                MaxY = (Int16)CurrentPoint.Y;
                MaxX = (Int16)CurrentPoint.X;
                // The table holds only the current outline.
                _dtCorniceDataTable.Clear();
                do
                {
                    Roven = true;
                    //Nuova direzione
                    LastBase = NextPoint(CurrentPoint.X, CurrentPoint.Y, Direz);
                    CurrentPointPix = _dtImmagine.FindByXY(LastBase.X, LastBase.Y);
                    if (CurrentPointPix != null)
                    {
                        // Esaminato marks the pixels this trace touched; the removal branches
                        // delete all of them.
                        CurrentPointPix.Esaminato = true;
                        Actual += 1;
                        CurrentPointPix.ID = Actual;

                        // Past MaxCorniceLength steps the trace ends. The check reads
                        // iBarreCornice before it is raised, so the sixth such outline sets
                        // Cancella.
                        if (Actual > MaxCorniceLength)
                        {
                            if (iBarreCornice == 5) { Cancella = true; }
                            iBarreCornice += 1;
                            break;
                        }
                        // A pixel enters the outline only once, even when the trace comes back to
                        // it.
                        if (!CurrentPoint.AggiuntoInLista)
                        {
                            CurrentPoint.AggiuntoInLista = true;
                            // The first value is Y and the second is X; Calcola reads them back by
                            // position, with riga[0] as Y and riga[1] as X.
                            _dtCorniceDataTable.Rows.Add(CurrentPoint.Y, CurrentPoint.X, CurrentPoint.XY, CurrentPoint.XY2, CurrentPoint.ID);
                            Aggiunti += 1;
                            MaxY = MaxY > (Int16)CurrentPoint.Y ? MaxY : (Int16)CurrentPoint.Y;
                            MaxX = MaxX > (Int16)CurrentPoint.X ? MaxX : (Int16)CurrentPoint.X;
                        }
                        CurrentPoint = CurrentPointPix;
                        Roven = false;
                        Speco = 0;
                        // After a step the heading turns 90° back, counter-clockwise, and misses
                        // then turn it clockwise, so the trace follows the boundary. From 270 a
                        // step leaves 180, and from 0 the value −90 wraps to 270.
                        Direz = (Int16)(Direz - 90);
                        if (Direz < 0)
                        {
                            Direz = (short)(Direz + 360);
                        }
                    }
                    else
                    {
                        Speco += 1;
                        // A miss turns the heading 45° clockwise. 405 wraps to 45, while exactly
                        // 360 stays, and NextPoint treats it as up.
                        Direz = (short)(Direz + 45);
                        if (Direz > 360)
                        {
                            Direz = (short)(Direz - 360);
                        }
                    }
                    // Eight misses mean no neighbour in any direction. The trace then backs up to
                    // the last pixel in the outline and removes that pixel from the outline.
                    if (Speco == 8)
                    {
                        // Roven was set true at the top of this iteration, so this makes it false.
                        // If the trace is still at its start with nothing to back up to, the loop
                        // condition then ends it.
                        Roven = !Roven;
                        Speco = 0;
                        Direz = (short)(Direz + 90);
                        if (Direz < 0)
                        {
                            Direz = (short)(Direz + 360);
                        }
                        if (Aggiunti > 0)
                        {
                            UltimaCornice = (DsImgCompare.DtCorniceRow)_dtCorniceDataTable.Rows[Aggiunti - 1];
                            CurrentPoint = _dtImmagine.FindByXY(UltimaCornice.X, UltimaCornice.Y);
                            UltimaCornice.Delete();
                            Aggiunti -= 1;
                        }
                    }
                    // Once more than MinCorniceToReggr points are in, coming back within 5 pixels
                    // of the start closes the outline. (103,203) is 4.24 from (100,200) and stops
                    // the trace; (103,204) is 5 away and does not.
                    if (_dtCorniceDataTable.Rows.Count > MinCorniceToReggr)
                    {
                        if (Math.Sqrt((Math.Pow((CurrentPoint.X - StartPointPix.X), 2) + Math.Pow((CurrentPoint.Y - StartPointPix.Y), 2))) < 5)
                        {
                            break;
                        }
                    }
                } while (!(!Roven & (CurrentPoint.X == StartPointPix.X & CurrentPoint.Y == StartPointPix.Y)));
                // Marks the start pixel so that the removal branches delete it too.
                StartPointPix.Esaminato = true;
                if (_dtCorniceDataTable.Rows.Count >= MinCorniceToReggr)
                {
                    DsImgCompare.DtRegressioneDataTable ancora = new DsImgCompare.DtRegressioneDataTable();
                    Point DimensioneCornice = new Point(0, 0);
                    Point OffsetSeed = new Point(0, 0);


                    // From the bottom-right corner (first step) the trace runs clockwise to the
                    // bottom-left (largest Y−X, XMin), top-left (smallest X+Y, YMin) and top-right
                    // (smallest Y−X) corners. Their IDs split the outline into its four sides.
                    DsImgCompare.DtCorniceRow row1 = (DsImgCompare.DtCorniceRow)_dtCorniceDataTable.Select(string.Empty, "ID")[0];
                    DsImgCompare.DtCorniceRow row2 = (DsImgCompare.DtCorniceRow)_dtCorniceDataTable.Select(string.Empty, "XMin DESC")[0];
                    DsImgCompare.DtCorniceRow row3 = (DsImgCompare.DtCorniceRow)_dtCorniceDataTable.Select(string.Empty, "YMin")[0];
                    DsImgCompare.DtCorniceRow row4 = (DsImgCompare.DtCorniceRow)_dtCorniceDataTable.Select(string.Empty, "XMin")[0];

                    // The bounding box of the outline drives the size and shape test.
                    int XMin = (int)_dtCorniceDataTable.Compute("MIN(X)", string.Empty);
                    int XMax = (int)_dtCorniceDataTable.Compute("MAX(X)", string.Empty);
                    int YMin = (int)_dtCorniceDataTable.Compute("MIN(Y)", string.Empty);
                    int YMax = (int)_dtCorniceDataTable.Compute("MAX(Y)", string.Empty);
                    // Example: a box 100 wide and 60 high gives an area of 6000 and a ratio of
                    // 0.6, inside both ranges.
                    int d1d2 = (YMax - YMin) * (XMax - XMin);
                    double d1d2p = (double)(YMax - YMin) / (double)(XMax - XMin);
                    double ratio = 0.0;
                    // When this test fails nothing is deleted, so the next pass starts on the same
                    // pixel. That outline's pixels are already flagged AggiuntoInLista and are not
                    // added again.
                    if (d1d2 > MinHypoZonu & d1d2 < MaxHypoZonu & d1d2p > MinRatio & d1d2p < MaxRatio)
                    {

                        // Each row whose ID is not above row1's gets the smallest ID added to it.
                        // row1 holds that smallest ID, so a smallest ID of 3 moves those rows to
                        // 6, and a smallest ID of 0 leaves them as they are.
                        int RealI = (int)_dtCorniceDataTable.Compute("MIN(ID)", string.Empty);
                        foreach (DataRow riga in _dtCorniceDataTable.Select("ID <= " + row1["ID"]))
                        {
                            DsImgCompare.DtCorniceRow row = (DsImgCompare.DtCorniceRow)riga;
                            row.ID += RealI;
                        }

                        // Each side runs from one corner's ID up to the next corner's; the fourth
                        // side takes everything from row4 on.
                        DsImgCompare.DtCorniceRow[] rows1 = (DsImgCompare.DtCorniceRow[])_dtCorniceDataTable.Select("ID >= " + row1["ID"].ToString() + " AND ID < " + row2["ID"].ToString());
                        DsImgCompare.DtCorniceRow[] rows2 = (DsImgCompare.DtCorniceRow[])_dtCorniceDataTable.Select("ID >= " + row2["ID"].ToString() + " AND ID < " + row3["ID"].ToString());
                        DsImgCompare.DtCorniceRow[] rows3 = (DsImgCompare.DtCorniceRow[])_dtCorniceDataTable.Select("ID >= " + row3["ID"].ToString() + " AND ID < " + row4["ID"].ToString());
                        DsImgCompare.DtCorniceRow[] rows4 = (DsImgCompare.DtCorniceRow[])_dtCorniceDataTable.Select("ID >= " + row4["ID"].ToString());
                        // Four fresh rows, one per side, collect the sums that Calcola adds up.
                        DsImgCompare.DtRegressioneRow dtRegressioneRow = (DsImgCompare.DtRegressioneRow)ancora.Rows.Add();
                        DsImgCompare.DtRegressioneRow dtRegressioneRow2 = (DsImgCompare.DtRegressioneRow)ancora.Rows.Add();
                        DsImgCompare.DtRegressioneRow dtRegressioneRow3 = (DsImgCompare.DtRegressioneRow)ancora.Rows.Add();
                        DsImgCompare.DtRegressioneRow dtRegressioneRow4 = (DsImgCompare.DtRegressioneRow)ancora.Rows.Add();


                        // Any side with fewer than 10 points makes the fit unreliable. The start
                        // pixel and the visited candidates are then discarded.
                        if (rows1.Length < 10 | rows2.Length < 10 | rows3.Length < 10 | rows4.Length < 10)
                        {
                            CurrentPoint.Delete();

                            foreach (DataRow riga in _dtImmagine.Select("Esaminato = True"))
                            {
                                DsImgCompare.DtImmagineRow ImgRigaAttuale = (DsImgCompare.DtImmagineRow)riga;
                                ImgRigaAttuale.Delete();
                            }
                        }
                        else
                        {
                            // Calcola chooses the fit for each side from its end points. For a
                            // nearly level rectangle, sides 1 and 3 fit y on x, and sides 2 and 4
                            // fit x on y.
                            Calcola(ref dtRegressioneRow, rows1, new Point(row1.X, row1.Y), new Point(row2.X, row2.Y));
                            Calcola(ref dtRegressioneRow2, rows2, new Point(row2.X, row2.Y), new Point(row3.X, row3.Y));
                            Calcola(ref dtRegressioneRow3, rows3, new Point(row3.X, row3.Y), new Point(row4.X, row4.Y));
                            Calcola(ref dtRegressioneRow4, rows4, new Point(row4.X, row4.Y), new Point(row1.X, row1.Y));

                            // Turning a rectangle by a small angle gives its level sides a slope
                            // of t and its upright sides a dx/dy of −t. Negating sides 2 and 4
                            // therefore makes all four slopes estimate the same tilt.
                            dtRegressioneRow2.A = dtRegressioneRow2.A * -1;
                            dtRegressioneRow4.A = dtRegressioneRow4.A * -1;
                            // MediaAng is the mean of the two largest of the four slopes.
                            Double MediaAng = (((double)(ancora.Select(string.Empty, "A DESC")[0])["A"] + (double)(ancora.Select(string.Empty, "A DESC")[1])["A"])) / 2;
                            Point P1 = new Point();
                            Point P2 = new Point();
                            Point P3 = new Point();
                            Point P4 = new Point();
                            // With a tilt, each side is redrawn through its own mean point using
                            // the shared slope: sides 1 and 3 with MediaAng, sides 2 and 4 with
                            // the perpendicular slope −1/MediaAng.
                            if (MediaAng != 0)
                            {
                                ratio = (-1 / (MediaAng));
                                dtRegressioneRow.B = (dtRegressioneRow.SomY / (int)rows1.Length) - MediaAng * (dtRegressioneRow.SomX / (int)rows1.Length);
                                dtRegressioneRow2.B = (dtRegressioneRow2.SomY / (int)rows2.Length) - ratio * (dtRegressioneRow2.SomX / (int)rows2.Length);
                                dtRegressioneRow3.B = (dtRegressioneRow3.SomY / (int)rows3.Length) - MediaAng * (dtRegressioneRow3.SomX / (int)rows3.Length);
                                dtRegressioneRow4.B = (dtRegressioneRow4.SomY / (int)rows4.Length) - ratio * (dtRegressioneRow4.SomX / (int)rows4.Length);
                                // Each corner is where two neighbouring sides cross: P1 joins
                                // sides 1 and 2, P2 sides 1 and 4, P3 sides 3 and 4, and P4 sides
                                // 3 and 2.
                                P1 = Crea(MediaAng, dtRegressioneRow.B, ratio, dtRegressioneRow2.B);
                                P2 = Crea(MediaAng, dtRegressioneRow.B, ratio, dtRegressioneRow4.B);
                                P3 = Crea(MediaAng, dtRegressioneRow3.B, ratio, dtRegressioneRow4.B);
                                P4 = Crea(MediaAng, dtRegressioneRow3.B, ratio, dtRegressioneRow2.B);
                            }
                            else
                            {
                                // Without a tilt the sides are level and upright, so the corners
                                // are built from each side's mean point.
                                P1 = new Point((short)Math.Round((float)((float)dtRegressioneRow.SomX / (int)rows1.Length)), (short)Math.Round((float)((float)dtRegressioneRow.SomY / (int)rows1.Length)));
                                P2 = new Point((short)Math.Round((float)((float)dtRegressioneRow2.SomX / (int)rows2.Length)), (short)Math.Round((float)((float)dtRegressioneRow2.SomY / (int)rows2.Length)));
                                P3 = new Point((short)Math.Round((float)((float)dtRegressioneRow3.SomX / (int)rows3.Length)), (short)Math.Round((float)((float)dtRegressioneRow3.SomY / (int)rows3.Length)));
                                P4 = new Point((short)Math.Round((float)((float)dtRegressioneRow4.SomX / (int)rows4.Length)), (short)Math.Round((float)((float)dtRegressioneRow4.SomY / (int)rows4.Length)));
                                // P1 = (x of side 4, y of side 1), P2 = (x of side 2, y of side
                                // 1), P3 = (x of side 2, y of side 3), P4 = (x of side 4, y of
                                // side 3).
                                P1 = new Point(P4.X, P1.Y);
                                P2 = new Point(P2.X, P1.Y);
                                P3 = new Point(P2.X, P3.Y);
                                P4 = new Point(P4.X, P3.Y);
                            }
                            // Converts the slope to degrees and flips the sign for RotateImage: a
                            // slope of 0.05 is 2.86°, so the crop turns by −2.86°.
                            MediaAng = RadianToDegree(Math.Atan(MediaAng)) * -1;
                            // Side lengths of the corner quadrilateral in analysed-image pixels;
                            // they size the second crop.
                            int WidthZ = (int)Math.Round(Math.Sqrt((float)(Math.Pow((P1.X - P2.X), 2) + Math.Pow((P1.Y - P2.Y), 2))));
                            int HeightZ = (int)Math.Round(Math.Sqrt((float)(Math.Pow((P3.X - P2.X), 2) + Math.Pow((P3.Y - P2.Y), 2))));
                            // The bounding box of the four corners becomes the first crop.
                            int XMinZ = P1.X;
                            if (P2.X < XMinZ) XMinZ = P2.X;
                            if (P3.X < XMinZ) XMinZ = P3.X;
                            if (P4.X < XMinZ) XMinZ = P4.X;
                            int YMinZ = P1.Y;
                            if (P2.Y < YMinZ) YMinZ = P2.Y;
                            if (P3.Y < YMinZ) YMinZ = P3.Y;
                            if (P4.Y < YMinZ) YMinZ = P4.Y;
                            int XMaxZ = P1.X;
                            if (P2.X > XMaxZ) XMaxZ = P2.X;
                            if (P3.X > XMaxZ) XMaxZ = P3.X;
                            if (P4.X > XMaxZ) XMaxZ = P4.X;
                            int YMaxZ = P1.Y;
                            if (P2.Y > YMaxZ) YMaxZ = P2.Y;
                            if (P3.Y > YMaxZ) YMaxZ = P3.Y;
                            if (P4.Y > YMaxZ) YMaxZ = P4.Y;




                            OffsetSeed.X = (int)_dtCorniceDataTable.Compute("AVG(X)", string.Empty);
                            OffsetSeed.Y = (int)_dtCorniceDataTable.Compute("AVG(Y)", string.Empty);
                            DimensioneCornice.X = (int)_dtCorniceDataTable.Compute("MAX(X)", string.Empty);
                            DimensioneCornice.Y = (int)_dtCorniceDataTable.Compute("MAX(Y)", string.Empty);
                            Rectangle Cropppato = new Rectangle(new Point(XMinZ, YMinZ), new Size(XMaxZ - XMinZ, YMaxZ - YMinZ));

                            // Dividing by Zoom reaches Orig's scale, and (int) truncates: at Zoom
                            // 0.3, an X of 50 becomes 166.
                            Cropppato.X = (int)((int)Cropppato.X / Zoom);
                            Cropppato.Y = (int)((int)Cropppato.Y / Zoom);
                            Cropppato.Width = (int)((int)Cropppato.Width / Zoom);
                            Cropppato.Height = (int)((int)Cropppato.Height / Zoom);
                            // The MargineCornice margin in Orig pixels.
                            Int16 Margine = (Int16)((Int16)MargineCornice / Zoom);
                            // The margin on the longer side is scaled by the aspect ratio. A
                            // 400×200 box with a margin of 20 grows by 40 on the left and right
                            // and by 20 on the top and bottom, to 480×240.
                            if (Cropppato.Width > Cropppato.Height)
                            {
                                Cropppato.Y = (Int16)(Cropppato.Y - (Int16)Margine);
                                Cropppato.X = (Int16)(Cropppato.X - (Int16)Math.Round((double)((float)Cropppato.Width / (float)Cropppato.Height * (float)Margine)));
                                Cropppato.Width = (Int16)(Cropppato.Width + (Int16)Math.Round((double)((float)Cropppato.Width / (float)Cropppato.Height * (float)Margine)) * 2);
                                Cropppato.Height = (Int16)(Cropppato.Height + (Int16)Margine * 2);
                            }
                            else
                            {
                                Cropppato.X = (Int16)(Cropppato.X - (Int16)Margine);
                                Cropppato.Y = (Int16)(Cropppato.Y - ((Int16)Math.Round((double)((float)Cropppato.Height / (float)Cropppato.Width * (float)Margine), 0)));
                                Cropppato.Height = (Int16)(Cropppato.Height + (Int16)Math.Round((double)((float)Cropppato.Height / (float)Cropppato.Width * (float)Margine), 0) * 2);
                                Cropppato.Width = (Int16)(Cropppato.Width + (Int16)Margine * 2);
                            }
                            int XOffsetCornice = 0;
                            int YOffsetCornice = 0;
                            // A crop that runs past the left or top edge is clamped to 0, and the
                            // overhang is kept as a shift.
                            if (Cropppato.X < 0)
                            {
                                XOffsetCornice = (int)Math.Abs(Cropppato.X);
                                Cropppato.X = 0;
                            }
                            if (Cropppato.Y < 0)
                            {
                                YOffsetCornice = (int)Math.Abs(Cropppato.Y);
                                Cropppato.Y = 0;
                            }
                            // A crop that runs past the right or bottom edge is trimmed, and the
                            // shift becomes minus half the trimmed part. With Orig 1000 wide, X
                            // 900 and Width 150, this gives Width 100 and a shift of −25, and it
                            // replaces any shift set by the left or top clamp.
                            if (Cropppato.X + Cropppato.Width > RectOrig.Width)
                            {
                                XOffsetCornice = (int)-1 * (Cropppato.Width - ((Int16)RectOrig.Width - Cropppato.X)) / 2;
                                Cropppato.Width = (Int16)RectOrig.Width - Cropppato.X;
                            }
                            if (Cropppato.Y + Cropppato.Height > RectOrig.Height)
                            {
                                YOffsetCornice = (int)-1 * (Cropppato.Height - ((Int16)RectOrig.Height - Cropppato.Y)) / 2;
                                Cropppato.Height = (Int16)RectOrig.Height - Cropppato.Y;
                            } 



                            // The clamps above keep the rectangle inside Orig, as Clone requires.
                            Bitmap ImgCarta = Orig.Clone(Cropppato, Orig.PixelFormat);
                            using (Graphics Buscadora = Graphics.FromImage(ImgCarta))
                            {
                                // Draws the crop over itself, shifted by the offsets.
                                Buscadora.TranslateTransform(XOffsetCornice, YOffsetCornice);
                                Buscadora.DrawImage(ImgCarta, 0, 0);
                            }
                            // Mono reads no resolution (0) from a JPEG, and SetResolution refuses 0.
                            if (Orig.HorizontalResolution > 0) ImgCarta.SetResolution(Orig.HorizontalResolution, Orig.VerticalResolution);

                            Bitmap ImgFrancobollo;
                            // A tilted region is straightened, then cut to its fitted size from
                            // the centre of the rotated image.
                            if (MediaAng != 0)
                            {
                                ImgCarta = RotateImage(ImgCarta, (float)MediaAng);
                                Point PuntoFrancobollo = new Point(ImgCarta.Width / 2, ImgCarta.Height / 2);

                                // Moves the side lengths to Orig's scale.
                                WidthZ = (int)(WidthZ / Zoom);
                                HeightZ = (int)(HeightZ / Zoom);
                                PuntoFrancobollo.X -= WidthZ / 2;
                                PuntoFrancobollo.Y -= HeightZ / 2;
                                Rectangle MyRect2 = new Rectangle(PuntoFrancobollo, new Size(WidthZ, HeightZ));
                                // Widens the box by the largest distances of the fitted points
                                // from the side lines: ZSMin of sides 4 and 1 on the left and top,
                                // ZSMax of sides 2 and 3 on the right and bottom. Points lying
                                // outside the lines then stay inside the crop.
                                MyRect2.X -= (Int16)(Math.Abs(dtRegressioneRow4.ZSMin) / Zoom);
                                MyRect2.Y -= (Int16)(Math.Abs(dtRegressioneRow.ZSMin) / Zoom);
                                MyRect2.Width += (Int16)(Math.Abs(dtRegressioneRow4.ZSMin) / Zoom) + (Int16)(Math.Abs(dtRegressioneRow2.ZSMax) / Zoom);
                                MyRect2.Height += (Int16)(Math.Abs(dtRegressioneRow.ZSMin) / Zoom) + (Int16)(Math.Abs(dtRegressioneRow3.ZSMax) / Zoom);
                                // With MargineCornice2 = 2, integer division gives 2 / 2 = 1, and
                                // 1 / Zoom is 4 at Zoom 0.25.
                                Int16 OffMarCor2 = (Int16)((Int16)MargineCornice2 / 2 / Zoom);
                                // Adds the extra margin, scaled on the longer side as for the
                                // first crop.
                                if (WidthZ > HeightZ)
                                {
                                    MyRect2.Y = (Int16)(MyRect2.Y - (Int16)OffMarCor2);
                                    MyRect2.X = (Int16)(MyRect2.X - (Int16)Math.Round((double)((float)WidthZ / (float)HeightZ * (float)OffMarCor2)));
                                    MyRect2.Width = (Int16)(MyRect2.Width + (Int16)Math.Round((double)((float)WidthZ / (float)HeightZ * (float)OffMarCor2)) * 2);
                                    MyRect2.Height = (Int16)(MyRect2.Height + (Int16)OffMarCor2 * 2);
                                }
                                else
                                {
                                    MyRect2.X = (Int16)(MyRect2.X - (Int16)OffMarCor2);
                                    MyRect2.Y = (Int16)(MyRect2.Y - ((Int16)Math.Round((double)((float)HeightZ / (float)WidthZ * (float)OffMarCor2), 0)));
                                    MyRect2.Height = (Int16)(MyRect2.Height + (Int16)Math.Round((double)((float)HeightZ / (float)WidthZ * (float)OffMarCor2), 0) * 2);
                                    MyRect2.Width = (Int16)(MyRect2.Width + (Int16)OffMarCor2 * 2);
                                }

                                // Clamps the rectangle to the rotated image so that Clone gets a
                                // valid rectangle.
                                if (MyRect2.X < 0)
                                {
                                    MyRect2.X = 0;
                                }
                                if (MyRect2.Y < 0)
                                {
                                    MyRect2.Y = 0;
                                }
                                if (MyRect2.Width + MyRect2.X > ImgCarta.Width)
                                {
                                    MyRect2.Width = ImgCarta.Width - MyRect2.X;
                                }
                                if (MyRect2.Height + MyRect2.Y >= ImgCarta.Height)
                                {
                                    MyRect2.Height = ImgCarta.Height - MyRect2.Y;
                                }
                                ImgFrancobollo = ImgCarta.Clone(MyRect2, ImgCarta.PixelFormat);
                            }
                            else
                            {
                                // An untilted region is reported as it was cut, with no second
                                // crop.
                                ImgFrancobollo = ImgCarta;
                            }
                            // The crop is sent as JPEG bytes.
                            MemoryStream TMP = new MemoryStream();
                            ImgFrancobollo.Save(TMP, ImageFormat.Jpeg);
                            // The reported rectangle is the first crop in Orig pixels plus
                            // CornerLeft, not the rotated crop.
                            Cropppato.X += PuntoCrop.X;
                            Cropppato.Y += PuntoCrop.Y;
                            FrancobolloRiconosciuto(TMP.ToArray(),Cropppato, ImgFrancobollo.Width, ImgFrancobollo.Height, (Int16)ImgFrancobollo.HorizontalResolution, (Int16)ImgFrancobollo.VerticalResolution);
                        }
                    }
                }
                else
                {
                    // The outline was too short, or already reported so that its second pass
                    // added nothing. Its start pixel and every visited candidate are removed, so
                    // the next pass begins on a new blob.
                    CurrentPoint.Delete();

                    foreach (DataRow riga in _dtImmagine.Select("Esaminato = True"))
                    {
                        DsImgCompare.DtImmagineRow ImgRigaAttuale = (DsImgCompare.DtImmagineRow)riga;
                        ImgRigaAttuale.Delete();
                    }
                }

                // Reports how many candidates are left, a number that falls as outlines are
                // removed.
                PgrValueChanged(_dtImmagine.Rows.Count);
            }

            // Cancella set inside the loop means the scan stopped on overlong outlines.
            if (Cancella == true)
            {
                SfondoErrato();
            }
        }


        /// <summary>
        /// Intersects y = m1·x + q1 with y = m2·x + q2 and rounds the result: m1 0.5, q1 10, m2 −2,
        /// q2 60 give x = 50 / 2.5 = 20 and y = 20. Parallel lines get x = 0 and the point where
        /// the first line crosses x = 0.
        /// </summary>
        private Point Crea(double m1, double q1, double m2, double q2)
        {
            double X = 0;
            double Y = 0;
            if ((m1 - m2) == 0)
            {
                X = 0;
            }
            else
            {
                X = (q2 - q1) / (m1 - m2);
            }
            Y = (m1 * X) + q1;
            return new Point((int)Math.Round(X), (int)Math.Round(Y));
        }

        public double RadianToDegree(double angle)
        {
            return angle * (180.0 / Math.PI);
        }

        /// <summary>
        /// Byte offset of pixel (x,y) in a pinned buffer: stride 300, x 5 and y 2 give 620. It
        /// relies on the pixelSize set by the last buffer build.
        /// </summary>
        protected int CoordsToByteIndex(ref int x, ref int y, ref int stride)
        {
            return stride * y + x * pixelSize;
        }

        /// <summary>
        /// Fits a least-squares line through one side's points and records the signed distance of
        /// each point from it. The sums are added onto the row's existing values, so each side
        /// needs a fresh row of its own.
        /// </summary>
        private void Calcola(ref DsImgCompare.DtRegressioneRow DtRegressioneRow, DsImgCompare.DtCorniceRow[] DsDtBuono, Point InizioMin, Point InizioMax)
        {
            foreach (DataRow riga in DsDtBuono)
            {
                DtRegressioneRow.SomX += (int)riga[1];
                DtRegressioneRow.SomX2 += (int)riga[1] * (int)riga[1];
                DtRegressioneRow.SomY += (int)riga[0];
                DtRegressioneRow.SomY2 += (int)riga[0] * (int)riga[0];
                DtRegressioneRow.SomXY += (int)riga[1] * (int)riga[0];
            }
            Double dif;
            // A side that spans more in X than in Y fits y = A·x + B; any other side fits x = A·y
            // + B. Points (0,1), (1,3), (2,5) give n 3, ΣX 3, ΣY 9, ΣX² 5 and ΣXY 13, so A = (39 −
            // 27)/(15 − 9) = 2 and B = 1.
            if ((Math.Abs(InizioMin.X - InizioMax.X) > Math.Abs(InizioMin.Y - InizioMax.Y)))
            {
                DtRegressioneRow.A = (double)(DsDtBuono.Length * DtRegressioneRow.SomXY - DtRegressioneRow.SomX * DtRegressioneRow.SomY) / (double)(DsDtBuono.Length * DtRegressioneRow.SomX2 - DtRegressioneRow.SomX * DtRegressioneRow.SomX);
                DtRegressioneRow.B = (DtRegressioneRow.SomY / (int)DsDtBuono.Length - (DtRegressioneRow.A * (DtRegressioneRow.SomX / (int)DsDtBuono.Length)));
                // End points on the fitted line at the two corners' X values, cast to Int16.
                DtRegressioneRow.X1 = (Int16)(InizioMin.X);
                DtRegressioneRow.Y1 = (Int16)((DtRegressioneRow).X1 * (DtRegressioneRow).A + (DtRegressioneRow).B);
                DtRegressioneRow.X2 = (Int16)(InizioMax.X);
                DtRegressioneRow.Y2 = (Int16)((DtRegressioneRow).X2 * (DtRegressioneRow).A + (DtRegressioneRow).B);

                foreach (DataRow dtGoodRigaBuono in DsDtBuono)
                {
                    // Signed perpendicular distance of each point from the line. ZSMax and ZSMin
                    // keep the extremes on either side, and these later widen the final crop.
                    dif = ((int)dtGoodRigaBuono[0] - ((DtRegressioneRow).A * (int)dtGoodRigaBuono[1]) - (DtRegressioneRow).B) / (Math.Sqrt(Math.Abs(1 + (DtRegressioneRow).A * (DtRegressioneRow).A)));
                    DtRegressioneRow.ZS += Math.Abs(dif);
                    DtRegressioneRow.ZSMax = dif > DtRegressioneRow.ZSMax ? dif : DtRegressioneRow.ZSMax;
                    DtRegressioneRow.ZSMin = dif < DtRegressioneRow.ZSMin ? dif : DtRegressioneRow.ZSMin;
                }

            }
            else
            {

                // The same fit with X and Y swapped.
                DtRegressioneRow.A = (double)(DsDtBuono.Length * DtRegressioneRow.SomXY - DtRegressioneRow.SomX * DtRegressioneRow.SomY) / (double)(DsDtBuono.Length * DtRegressioneRow.SomY2 - DtRegressioneRow.SomY * DtRegressioneRow.SomY);
                DtRegressioneRow.B = (DtRegressioneRow.SomX / (int)DsDtBuono.Length - (DtRegressioneRow.A * (DtRegressioneRow.SomY / (int)DsDtBuono.Length)));
                DtRegressioneRow.Y1 = (Int16)(InizioMin.Y);
                DtRegressioneRow.X1 = (Int16)((DtRegressioneRow).Y1 * (DtRegressioneRow).A + (DtRegressioneRow).B);
                DtRegressioneRow.Y2 = (Int16)(InizioMax.Y);
                DtRegressioneRow.X2 = (Int16)((DtRegressioneRow).Y2 * (DtRegressioneRow).A + (DtRegressioneRow).B);
                foreach (DataRow dtGoodRigaBuono in DsDtBuono)
                {
                    dif = ((((int)dtGoodRigaBuono[1] - ((DtRegressioneRow).A * (int)dtGoodRigaBuono[0]) - (DtRegressioneRow).B)) / (Math.Sqrt(Math.Abs(1 + (DtRegressioneRow).A * (DtRegressioneRow).A))));
                    DtRegressioneRow.ZS += Math.Abs(dif);
                    DtRegressioneRow.ZSMax = dif > DtRegressioneRow.ZSMax ? dif : DtRegressioneRow.ZSMax;
                    DtRegressioneRow.ZSMin = dif < DtRegressioneRow.ZSMin ? dif : DtRegressioneRow.ZSMin;
                }

            }
            // ZS becomes the mean absolute distance from the line.
            DtRegressioneRow.ZS = DtRegressioneRow.ZS / DsDtBuono.Length;
        }

        /// <summary>
        /// Gray conversion plus SetThreshold. After the matrix, colour components above the
        /// threshold become full and the rest become zero, so at 0.7 only pixels with a gray level
        /// above about 178 stay white.
        /// </summary>
        private void ConvertGrayScale(ref Bitmap ImgA, float Percentuale)
        {
            
            Image pic = ImgA;
            ImageFormat iif = pic.RawFormat;
            Bitmap icm = new Bitmap(pic, pic.Width, pic.Height);
            Bitmap gray = new Bitmap(icm.Width, icm.Height);
            Graphics g = Graphics.FromImage(gray);
            float[][] array = { new float[] { 0.3f, 0.3f, 0.3f, 0, 0 }, new float[] { 0.59f, 0.59f, 0.59f, 0, 0 }, new float[] { 0.11f, 0.11f, 0.11f, 0, 0 }, new float[] { 0, 0, 0, 1, 0 }, new float[] { 0, 0, 0, 0, 1 } };
            ColorMatrix colorMatrix = new ColorMatrix(array);
            ImageAttributes imgAttr = new ImageAttributes();
            imgAttr.SetColorMatrix(colorMatrix);
            imgAttr.SetThreshold(Percentuale);
            g.DrawImage(icm, new Rectangle(0, 0, icm.Width, icm.Height), 0, 0, icm.Width, icm.Height, GraphicsUnit.Pixel, imgAttr);
            g.Dispose();
            ImgA = gray;
        }
        /// <summary>
        /// Scales each colour channel by contrast, adds brightness − 1 on a 0–1 scale (0.6 is about
        /// 153 of 255) and then applies gamma. Contrast 1 and brightness 1 leave the colours
        /// unchanged apart from the gamma.
        /// </summary>
        public Bitmap AdjustBContrast(Bitmap originalImage, float contrast, float brightness, float gamma)
        {
            Image pic = originalImage;
            ImageFormat iif = pic.RawFormat;
            Bitmap icm = new Bitmap(pic, pic.Width, pic.Height);
            Bitmap newBitmap = new Bitmap(icm.Width, icm.Height);
            Graphics gLocalG = Graphics.FromImage(newBitmap);


            // A brightness of 1 means no offset.
            float b = brightness - 1;
            float[][] FloatColorMatrix ={
            new float[] {contrast, 0, 0, 0, 0},
            new float[] {0, contrast, 0, 0, 0},
            new float[] {0, 0, contrast, 0, 0},
            new float[] {0, 0, 0, 1f, 0},
            new float[] {b,  b,  b, 0, 1}
            };

            ImageAttributes imgAttr = new ImageAttributes();
            imgAttr.ClearColorMatrix();
            imgAttr.SetColorMatrix(new ColorMatrix(FloatColorMatrix), ColorMatrixFlag.Default, ColorAdjustType.Bitmap);
            imgAttr.SetGamma(gamma, ColorAdjustType.Bitmap);
            Graphics gg = Graphics.FromImage(icm);

            gLocalG.DrawImage(icm, new Rectangle(0, 0, icm.Width, icm.Height), 0, 0, icm.Width, icm.Height, GraphicsUnit.Pixel, imgAttr);
            return newBitmap;
        }
    }

}
