namespace FarPoint.Win.Spread { public class FpSpread : System.Windows.Forms.Control {} }
