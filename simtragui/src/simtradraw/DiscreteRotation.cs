using System;
using OpenTK;

namespace simtradraw
{
    /// <summary>
    /// Rotation about axis through anchor that turns in jumps: Speed degrees for every whole
    /// FileStepSize the reference movement has advanced. It does not turn while the reference
    /// has no step size. SimtraObject applies it before the object's other movements.
    /// </summary>
    public class DiscreteRotation : Movement
    {
        private Movement reference;

        public DiscreteRotation(string name, int id, Movement reference)
            : base(name, id)
        {
            type = "discreterotation";
            this.reference = reference;
        }

        public override Matrix4d CreateTransformationMatrix()
        {
            double steps = 0;
            // The tolerance keeps a delta summed from exact steps (e.g. 3 x 0.1) from falling
            // just short of the whole number.
            if (reference.FileStepSize != 0)
                steps = Math.Floor(reference.delta / reference.FileStepSize + 1e-9);
            return CreateRotationMatrix(Speed * steps);
        }
    }
}
