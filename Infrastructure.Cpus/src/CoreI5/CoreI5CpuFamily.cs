/*
 * Groups the Core i5 models given to its constructor into one family. The family reports
 * Brand.CoreI5, matching the Core i5 model base, and the name "Core i5".
 */
namespace Infrastructure.Cpus.CoreI5
{
	public class CoreI5CpuFamily : CpuFamilyBase
	{
        #region Constructors

		public CoreI5CpuFamily(ICoreI5CpuModel[] models)
		{
			this.Models = models;
		}

		#endregion

		#region Overrides of CpuFamilyBase

		public override Brand Brand
		{
            get { return Brand.CoreI5; }
		}

		public override string Name
		{
			get { return "Core i5"; }
		}

		#endregion
	}
}
