/*
 * Provides three fixed string pairs, each a title-case name followed by its lowercase form ending
 * in a period.
 */
namespace DevExpress.UserSkins {
	public class RentaNor {
		public RentaNor() {
		}
		public string[] SkinInfo1 {
			// Each read builds a new array, so changing a returned array never affects later
			// reads.
			get { return new string[] { "My DevExpress Style", "my devexpress style." }; }
		}
		public string[] SkinInfo2 {
			get { return new string[] { "My DevExpress Dark Style", "my devexpress dark style." }; }
		}
		public string[] SkinInfo3 {
			get { return new string[] { "FenvoVia Filter", "fenvovia filter." }; }
		}		
	}
}	
