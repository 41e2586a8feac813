/*
 * Groups the Core i3 models given to its constructor into one family. The family reports
 * Brand.CoreI3, matching what every Core i3 model base returns, and the name "Core i3".
 */
namespace Infrastructure.Cpus.CoreI3
{
	public class CoreI3CpuFamily : CpuFamilyBase
	{
	    #region Constructors

		public CoreI3CpuFamily(ICoreI3CpuModel[] models)
		{
			this.Models = models;
		}

		#endregion
        
        #region Overrides of CpuFamilyBase

        public override Brand Brand
		{
            get { return Brand.CoreI3; }
		}

		public override string Name
		{
			get { return "Core i3"; }
		}

		#endregion
	}
}
