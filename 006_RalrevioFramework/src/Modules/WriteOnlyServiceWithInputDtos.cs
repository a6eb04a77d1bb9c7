/*
 * Runs the add, update, patch and delete pipelines for one entity type. Each public method builds
 * a context object, validates, maps, publishes events before and after the change, and calls the
 * repository through protected virtual steps that subclasses can replace. Validation runs every
 * registered FluentValidation validator for the DTO, the DTO context, the entity and the entity
 * context in turn, and stops at the first failure. A failure whose SaveDataOnErrors is false ends
 * the call before anything is stored. Otherwise ValidationSucceeded is set false on the context,
 * the item is still stored, and the error is returned instead of plain success.
 */
using FluentValidation;
using FluentValidation.Results;
using Ralrevio.Framework.Mediator;
using Ralrevio.Framework.Multitenant;
using OneOf;
using OneOf.Types;
using System.Reflection;

namespace Ralrevio.Framework.Modules
{
    public class WriteOnlyService<TEntity, TCreateInputDto, TUpdateInputDto, TKey> : IWriteOnlyService<TEntity, TCreateInputDto, TUpdateInputDto, TKey>
        where TEntity : class, IEntity<TKey>
        where TCreateInputDto : class
        where TUpdateInputDto : class
    {
        /// <summary>
        /// Each dependency is wrapped in Lazy, so it is resolved from the locator only when a step
        /// first needs it; with the base steps, a delete never resolves the mapper or the read-only
        /// repository.
        /// </summary>
        private readonly Lazy<IEventPublisher> _publisher;
        private readonly Lazy<IMapper> _mapper;
        private readonly Lazy<IWriteOnlyRepository<TEntity, TKey>> _repository;
        private readonly Lazy<IReadOnlyRepository<TEntity, TKey>> _readOnlyRepository;
        private readonly IServiceLocator _serviceLocator;

        public WriteOnlyService(IServiceLocator serviceLocator)
        {
            _publisher = new Lazy<IEventPublisher>(() => serviceLocator.GetService<IEventPublisher, WriteOnlyService<TEntity, TCreateInputDto, TUpdateInputDto, TKey>>());
            _mapper = new Lazy<IMapper>(() => serviceLocator.GetService<IMapper, WriteOnlyService<TEntity, TCreateInputDto, TUpdateInputDto, TKey>>());
            _repository = new Lazy<IWriteOnlyRepository<TEntity, TKey>>(() => serviceLocator.GetService<IWriteOnlyRepository<TEntity, TKey>, WriteOnlyService<TEntity, TCreateInputDto, TUpdateInputDto, TKey>>());
            _readOnlyRepository = new Lazy<IReadOnlyRepository<TEntity, TKey>>(() => serviceLocator.GetService<IReadOnlyRepository<TEntity, TKey>, WriteOnlyService<TEntity, TCreateInputDto, TUpdateInputDto, TKey>>());
            _serviceLocator = serviceLocator;
        }

        /// <summary>
        /// Selects which marker validators ValidateCore runs. Patch shares the update result type
        /// but picks validators marked IEntityPatchValidator.
        /// </summary>
        private enum ModuleAction
        {
            Add = 0,
            Update = 1,
            Patch = 2
        }

        /// <summary>
        /// Reading one of these the first time resolves the service; later reads return the same
        /// instance for this service object.
        /// </summary>
        protected IEventPublisher Publisher => _publisher.Value;
        protected IMapper Mapper => _mapper.Value;
        protected IWriteOnlyRepository<TEntity, TKey> Repository => _repository.Value;
        protected IReadOnlyRepository<TEntity, TKey> ReadOnlyRepository => _readOnlyRepository.Value;

        public async Task<OneOf<Success<TKey>, Error<AddItemValidationResult<TKey>>>> AddItemAsync(TenantId tenantId, TCreateInputDto item, CancellationToken cancellationToken = default)
        {
            var context = new AddItemContext<TEntity, TCreateInputDto, TKey>(tenantId, item, cancellationToken);

            // 1. Validate DTO
            var validationResult = await OnAddItemValidateDtoAsync(context);
            // Only a hard error (SaveDataOnErrors false) stops here. A soft error marks the
            // context as failed and lets the item be mapped, validated again and stored.
            if (IsHardValidationError(validationResult, context))
            {
                return validationResult.AsT1;
            }

            // 2. Map entity and set it to context
            context.SetEntity(await MapCreateDtoToEntityAsync(context));

            // 3. Validate entity
            validationResult = await OnAddItemValidateEntityAsync(context);
            // Entity validation runs even after a soft DTO error, so a hard entity error can still
            // stop the add before the repository is called.
            if (IsHardValidationError(validationResult, context))
            {
                return validationResult.AsT1;
            }

            // 4. Publish pre-creating event
            await OnBeforeAddItemAsync(context);

            // 5. Add item to repository
            await OnAddItemAsync(context);

            // 6. Set ID to validation result
            if (validationResult.IsT1)
            {
                // This runs after OnAddItemAsync, so a soft error reports the entity's Id as it
                // stands after the repository call. A hard error returned earlier carries no Id.
                validationResult.AsT1.Value.Id = context.Entity.Id;
            }

            // 7. Publish creation event
            await OnAfterAddItemAsync(context);

            // A soft error is returned as Error even though the item was saved; the result carries
            // the Id and SaveDataOnErrors.
            return validationResult.IsT1 ? validationResult.AsT1 : Success(context.Entity.Id);
        }

        protected virtual Task<TEntity> MapCreateDtoToEntityAsync(AddItemContext<TEntity, TCreateInputDto, TKey> context)
        {
            // TenantId is taken from the call, replacing whatever the mapper produced, so the
            // entity is stored under the tenant passed to AddItemAsync.
            var entity = Mapper.Map<TCreateInputDto, TEntity>(context.InputDto);
            entity.TenantId = context.TenantId;

            return Task.FromResult(entity);
        }

        protected virtual async Task<OneOf<Success, Error<AddItemValidationResult<TKey>>>> OnAddItemValidateDtoAsync(
            AddItemContext<TEntity, TCreateInputDto, TKey> context)
        {
            // Validators of the DTO type run first. Validators of the DTO validation context run
            // only when all of those passed, so at most one failing result is returned.
            var validationResult = await ValidateOnAdd(context.InputDto, ModuleAction.Add, context.CancellationToken);

            if (validationResult.IsT0)
            {
                validationResult = await ValidateOnAdd(context.AsDtoValidationContext(), ModuleAction.Add, context.CancellationToken);
            }

            return validationResult;
        }

        protected virtual async Task<OneOf<Success, Error<AddItemValidationResult<TKey>>>> OnAddItemValidateEntityAsync(AddItemContext<TEntity, TCreateInputDto, TKey> context)
        {
            // Uses the same two-stage order as the DTO step, here for the mapped entity and then
            // its validation context.
            var validationResult = await ValidateOnAdd(context.Entity, ModuleAction.Add, context.CancellationToken);

            if (validationResult.IsT0)
            {
                validationResult = await ValidateOnAdd(context.AsEntityValidationContext(), ModuleAction.Add, context.CancellationToken);
            }

            return validationResult;
        }

        private async Task<OneOf<Success, Error<AddItemValidationResult<TKey>>>> ValidateOnAdd<T>(
            T item, ModuleAction action, CancellationToken cancellationToken)
        {
            // Null from ValidateCore means no validator failed, including when no validator is
            // registered for T.
            ValidationResult? result = await ValidateCore(item, action, cancellationToken);

            return result == null
                ? Success()
                : Error(new AddItemValidationResult<TKey>(result));
        }

        private async Task<OneOf<Success, Error<UpdateItemValidationResult>>> ValidateOnUpdate<T>(
            T item, ModuleAction action, CancellationToken cancellationToken)
        {
            // Same as ValidateOnAdd, but wraps the failure in UpdateItemValidationResult, which
            // both update and patch use.
            ValidationResult? result = await ValidateCore(item, action, cancellationToken);

            return result == null
                ? Success()
                : Error(new UpdateItemValidationResult(result));
        }

        private async Task<ValidationResult?> ValidateCore<T>(
            T item, ModuleAction action, CancellationToken cancellationToken)
        {
            // Validators are resolved on each call for the exact type T, so DTO, entity and
            // context validators are separate registrations.
            IEnumerable<IValidator<T>> validators = _serviceLocator.GetServices<IValidator<T>>();

            foreach (IValidator<T>? validator in validators)
            {
                ValidationResult? validationResult = null;
                // The runtime type is checked, so the marker interfaces must be on the concrete
                // validator class.
                var validatorType = validator.GetType();

                // A validator with an IEntityValidator marker runs only for the actions it names.
                // For example, one implementing only IEntityUpdateValidator is skipped on Add and
                // leaves validationResult null. One that implements IEntityValidator alone matches
                // no branch and never runs.
                if (typeof(IEntityValidator).IsAssignableFrom(validatorType))
                {
                    if (action == ModuleAction.Add && typeof(IEntityAddValidator).IsAssignableFrom(validatorType))
                    {
                        validationResult = await validator.ValidateAsync(item, cancellationToken);
                    }
                    else if (action == ModuleAction.Update && typeof(IEntityUpdateValidator).IsAssignableFrom(validatorType))
                    {
                        validationResult = await validator.ValidateAsync(item, cancellationToken);
                    }
                    else if (action == ModuleAction.Patch && typeof(IEntityPatchValidator).IsAssignableFrom(validatorType))
                    {
                        validationResult = await validator.ValidateAsync(item, cancellationToken);
                    }
                }
                else
                {
                    // Validators without a marker run for every action.
                    validationResult = await validator.ValidateAsync(item, cancellationToken);
                }

                // The first invalid result ends the loop, so later validators do not run and only
                // that validator's errors are reported.
                if (validationResult != null && !validationResult.IsValid)
                {
                    return validationResult;
                }
            }

            return null;
        }

        private static bool IsHardValidationError(
            OneOf<Success, Error<AddItemValidationResult<TKey>>> validationResult,
            AddItemContext<TEntity, TCreateInputDto, TKey> context)
        {
            // Any error marks the context failed, whether hard or soft. The flag stays false even
            // when the call goes on and saves.
            if (validationResult.IsT1)
            {
                context.ValidationSucceeded = false;
                // Example: with SaveDataOnErrors true this returns false, so the pipeline
                // continues, stores the data, and later hands the caller this same error.
                if (validationResult.AsT1.Value.SaveDataOnErrors == false)
                {
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// Same rule as the add overload, applied to the update context.
        /// </summary>
        private static bool IsHardValidationError(
            OneOf<Success, Error<UpdateItemValidationResult>> validationResult,
            UpdateItemContext<TEntity, TUpdateInputDto, TKey> context)
        {
            if (validationResult.IsT1)
            {
                context.ValidationSucceeded = false;
                if (validationResult.AsT1.Value.SaveDataOnErrors == false)
                {
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// Same rule as the add overload, applied to the patch context.
        /// </summary>
        private static bool IsHardValidationError(
            OneOf<Success, Error<UpdateItemValidationResult>> validationResult,
            PatchItemContext<TEntity, TKey> context)
        {
            if (validationResult.IsT1)
            {
                context.ValidationSucceeded = false;
                if (validationResult.AsT1.Value.SaveDataOnErrors == false)
                {
                    return true;
                }
            }

            return false;
        }

        protected virtual async Task OnBeforeAddItemAsync(AddItemContext<TEntity, TCreateInputDto, TKey> context)
        {
            // The creating event is published before the entity's own OnCreatingAsync hook, and
            // both finish before the repository add.
            await Publisher.PublishAsync(new EntityCreatingEvent<TEntity>(context.Entity), context.CancellationToken);
            if (context.Entity is IHasCreatingExtension entity)
            {
                await entity.OnCreatingAsync(_serviceLocator, context.CancellationToken);
            }
        }

        protected virtual async Task OnAfterAddItemAsync(AddItemContext<TEntity, TCreateInputDto, TKey> context)
        {
            // Published only after the repository add has returned, followed by the entity's
            // OnCreatedAsync hook when it implements IHasCreatedExtension.
            await Publisher.PublishAsync(new EntityCreatedEvent<TEntity>(context.Entity), context.CancellationToken);
            if (context.Entity is IHasCreatedExtension entity)
            {
                await entity.OnCreatedAsync(_serviceLocator, context.CancellationToken);
            }
        }

        protected virtual async Task OnAddItemAsync(AddItemContext<TEntity, TCreateInputDto, TKey> context)
        {
            // Uses the entity's TenantId, which MapCreateDtoToEntityAsync set from the call unless
            // an override changed it.
            await Repository.AddItemAsync(context.Entity.TenantId, context.Entity, context.CancellationToken);
        }

        public async Task<OneOf<Success, NotFound>> DeleteItemAsync(TenantId tenantId, TKey id, CancellationToken cancellationToken = default)
        {
            var context = new DeleteItemContext<TKey>(id, tenantId, cancellationToken);

            // The deleting event is published before the repository is asked, so it is raised even
            // for an id that turns out not to exist.
            await OnBeforeDeleteItemAsync(context);

            bool isDeleted = await OnDeleteItemAsync(context);

            // When the repository reports that nothing was deleted, no deleted event is published
            // and NotFound is returned.
            if (!isDeleted)
            {
                return NotFound();
            }

            await OnAfterDeleteItemAsync(context);

            return Success();
        }

        protected virtual async Task OnBeforeDeleteItemAsync(DeleteItemContext<TKey> context)
        {
            await Publisher.PublishAsync(new EntityDeletingEvent<TEntity, TKey>(context.TenantId, context.EntityId), context.CancellationToken);
        }

        protected virtual async Task OnAfterDeleteItemAsync(DeleteItemContext<TKey> context)
        {
            await Publisher.PublishAsync(new EntityDeletedEvent<TEntity, TKey>(context.TenantId, context.EntityId), context.CancellationToken);
        }

        protected virtual async Task<bool> OnDeleteItemAsync(DeleteItemContext<TKey> context)
        {
            return await Repository.DeleteItemAsync(context.TenantId, context.EntityId, context.CancellationToken);
        }

        public async Task<OneOf<Success, NotFound, Error<UpdateItemValidationResult>>> PatchItemAsync(TenantId tenantId, TKey id, Microsoft.AspNetCore.JsonPatch.SystemTextJson.JsonPatchDocument<TEntity> jsonPatch, CancellationToken cancellationToken = default)
        {
            // Patching works on the stored entity; if none is found, NotFound is returned before
            // the patch is applied.
            TEntity entity = await ReadOnlyRepository.GetItemAsync(tenantId, id, cancellationToken);
            if (entity == null)
            {
                return NotFound();
            }

            var context = new PatchItemContext<TEntity, TKey>(id, tenantId, entity, jsonPatch, cancellationToken);

            // The patch is applied in place to the loaded entity. Id and TenantId are then set
            // back from the call, so a patch operation on either field has no lasting effect.
            jsonPatch.ApplyTo(entity);
            entity.Id = id;
            entity.TenantId = tenantId;

            // Patch has no DTO stage. Only the patched entity and its validation context are
            // validated, with Patch-marked and unmarked validators.
            OneOf<Success, Error<UpdateItemValidationResult>> validationResult = await OnPatchItemValidateEntityAsync(context);
            if (IsHardValidationError(validationResult, context))
            {
                return validationResult.AsT1;
            }

            await OnBeforePatchItemAsync(context);

            await OnPatchItemAsync(context);

            await OnAfterPatchItemAsync(context);

            // As with add, a soft error is returned after the patched entity has been saved.
            return validationResult.IsT1 ? validationResult.AsT1 : Success();
        }

        protected virtual async Task<OneOf<Success, Error<UpdateItemValidationResult>>> OnPatchItemValidateEntityAsync(PatchItemContext<TEntity, TKey> context)
        {
            var validationResult = await ValidateOnUpdate(context.Entity, ModuleAction.Patch, context.CancellationToken);

            if (validationResult.IsT0)
            {
                validationResult = await ValidateOnUpdate(context.AsEntityValidationContext(), ModuleAction.Patch, context.CancellationToken);
            }

            return validationResult;
        }

        /// <summary>
        /// Patch and update share the same updating and updated events and entity hooks, through
        /// PublishEntityUpdating and PublishEntityUpdated.
        /// </summary>
        protected virtual async Task OnBeforePatchItemAsync(PatchItemContext<TEntity, TKey> context)
        {
            await PublishEntityUpdating(context.Entity, context.CancellationToken);
        }

        protected virtual async Task OnAfterPatchItemAsync(PatchItemContext<TEntity, TKey> context)
        {
            await PublishEntityUpdated(context.Entity, context.CancellationToken);
        }

        protected virtual async Task<bool> OnPatchItemAsync(PatchItemContext<TEntity, TKey> context)
        {
            return await Repository.UpdateItemAsync(context.Entity.TenantId, context.Entity.Id, context.Entity, context.CancellationToken);
        }

        public async Task<OneOf<Success, NotFound, Error<UpdateItemValidationResult>>> UpdateItemAsync(TenantId tenantId, TKey id, TUpdateInputDto item, CancellationToken cancellationToken = default)
        {
            // Loading goes through the overridable GetEntityForUpdate, which also receives the
            // DTO. A null result returns NotFound before any validation.
            TEntity entity = await GetEntityForUpdate(id, tenantId, item, cancellationToken);

            if (entity == null)
            {
                return NotFound();
            }

            var context = new UpdateItemContext<TEntity, TUpdateInputDto, TKey>(id, tenantId, item, entity, cancellationToken);

            // 1. Validate DTO
            OneOf<Success, Error<UpdateItemValidationResult>> validationResult = await OnUpdateItemValidateDtoAsync(context);
            if (IsHardValidationError(validationResult, context))
            {
                return validationResult.AsT1;
            }

            // 2. Mapuj DTO do existujucej entity
            await MapUpdateDtoToEntityAsync(context);

            // 3. Validuj entitu
            validationResult = await OnUpdateItemValidateEntityAsync(context);
            // The entity is validated after the DTO has been mapped onto it, so entity validators
            // see the stored values merged with the new ones.
            if (IsHardValidationError(validationResult, context))
            {
                return validationResult.AsT1;
            }

            // 4. Publish pre-updating event
            await OnBeforeUpdateItemAsync(context);

            // 5. Restore created state
            context.RestoreCreatedState();

            // 6. Update item in repository
            await OnUpdateItemAsync(context);

            // 7. Publish update event
            await OnAfterUpdateItemAsync(context);

            // As with add, a soft error is returned after the update has been saved.
            return validationResult.IsT1 ? validationResult.AsT1 : Success();
        }

        /// <summary>
        /// The default reads the entity by tenant and id. The dto parameter is not used here and is
        /// there for overrides.
        /// </summary>
        protected virtual Task<TEntity> GetEntityForUpdate(TKey id, TenantId tenantId, TUpdateInputDto dto, CancellationToken cancellationToken)
        {
            return ReadOnlyRepository.GetItemAsync(tenantId, id, cancellationToken);
        }

        protected virtual Task MapUpdateDtoToEntityAsync(UpdateItemContext<TEntity, TUpdateInputDto, TKey> context)
        {
            // The DTO is mapped onto the loaded instance, and Id and TenantId are then reset from
            // the call, so the DTO cannot move the entity to another id or tenant.
            Mapper.MapTo(context.InputDto, context.Entity);
            context.Entity.Id = context.EntityId;
            context.Entity.TenantId = context.TenantId;

            return Task.CompletedTask;
        }

        protected virtual async Task<OneOf<Success, Error<UpdateItemValidationResult>>> OnUpdateItemValidateDtoAsync(
            UpdateItemContext<TEntity, TUpdateInputDto, TKey> context)
        {
            // Same two-stage order as for add: DTO validators first, then DTO context validators
            // only if all of those passed.
            var validationResult = await ValidateOnUpdate(context.InputDto, ModuleAction.Update, context.CancellationToken);

            if (validationResult.IsT0)
            {
                validationResult = await ValidateOnUpdate(context.AsDtoValidationContext(), ModuleAction.Update, context.CancellationToken);
            }

            return validationResult;
        }

        protected virtual async Task<OneOf<Success, Error<UpdateItemValidationResult>>> OnUpdateItemValidateEntityAsync(UpdateItemContext<TEntity, TUpdateInputDto, TKey> context)
        {
            var validationResult = await ValidateOnUpdate(context.Entity, ModuleAction.Update, context.CancellationToken);

            if (validationResult.IsT0)
            {
                validationResult = await ValidateOnUpdate(context.AsEntityValidationContext(), ModuleAction.Update, context.CancellationToken);
            }

            return validationResult;
        }

        protected virtual async Task OnBeforeUpdateItemAsync(UpdateItemContext<TEntity, TUpdateInputDto, TKey> context)
        {
            await PublishEntityUpdating(context.Entity, context.CancellationToken);
        }

        protected virtual async Task OnAfterUpdateItemAsync(UpdateItemContext<TEntity, TUpdateInputDto, TKey> context)
        {
            await PublishEntityUpdated(context.Entity, context.CancellationToken);
        }

        protected virtual async Task<bool> OnUpdateItemAsync(UpdateItemContext<TEntity, TUpdateInputDto, TKey> context)
        {
            // Id and tenant are read from the entity, which MapUpdateDtoToEntityAsync set from the
            // call.
            return await Repository.UpdateItemAsync(context.Entity.TenantId, context.Entity.Id, context.Entity, context.CancellationToken);
        }

        /// <summary>
        /// Shared by update and patch. It publishes the updating event, then calls OnUpdatingAsync
        /// with the service locator when the entity implements IHasUpdatingExtension.
        /// </summary>
        protected async Task PublishEntityUpdating(TEntity entity, CancellationToken cancellationToken)
        {
            await Publisher.PublishAsync(new EntityUpdatingEvent<TEntity>(entity), cancellationToken);
            if (entity is IHasUpdatingExtension updatingEntity)
            {
                await updatingEntity.OnUpdatingAsync(_serviceLocator, cancellationToken);
            }
        }

        /// <summary>
        /// Counterpart of PublishEntityUpdating, run after the repository update: event first, then
        /// the entity's OnUpdatedAsync hook.
        /// </summary>
        protected async Task PublishEntityUpdated(TEntity entity, CancellationToken cancellationToken)
        {
            await Publisher.PublishAsync(new EntityUpdatedEvent<TEntity>(entity), cancellationToken);
            if (entity is IHasUpdatedExtension updatedEntity)
            {
                await updatedEntity.OnUpdatedAsync(_serviceLocator, cancellationToken);
            }
        }

        /// <summary>
        /// These helpers build the OneOf case values. The two Error overloads are chosen by the
        /// type of result passed in.
        /// </summary>
        protected NotFound NotFound() => new();
        protected Success Success() => new();
        protected Success<T> Success<T>(T value) => new(value);
        protected Error<UpdateItemValidationResult> Error(UpdateItemValidationResult validationResult) => new(validationResult);
        protected Error<AddItemValidationResult<TKey>> Error(AddItemValidationResult<TKey> validationResult) => new(validationResult);
    }
}
